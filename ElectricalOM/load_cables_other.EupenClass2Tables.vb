' Fills a Hashtable passed in by the caller with six keyed series of fixed numbers and one
' Dictionary. load_tablesEUPEN_Class2 first adds two empty Hashtables under TABLE_1 and TABLE_2.
' For each key it then puts an ascending ArrayList of values into TABLE_1 and passes the same key,
' with the counter id reset to 0, to a run of AddIt calls and then a run of AddVdOther calls. Runs
' for keys starting with 1 have 17 entries, and those starting with 23 or 24 have 16. The method
' works only once per TABLES object, because Hashtable.Add throws when a key is already present.
Partial Module load_cables_other
    ''' <summary>
    ''' The function declares no return type, so it returns Object. Its real output is the set of
    ''' entries it adds to the TABLES argument, which the caller owns and must pass in without
    ''' TABLE_1, TABLE_2 or the _DC key already present.
    ''' </summary>
    Friend Function load_tablesEUPEN_Class2(ByVal TABLES As Hashtable)
        ' TABLE_1 holds one ArrayList per series key, filled directly in this method with the
        ' ascending list values.
        Dim TABLE_1 As String = "EUPENC2_A"
        ' TABLE_2 is never filled directly here; it is only handed to every AddIt and AddVdOther
        ' call, and its name is also the prefix of the DC dictionary key.
        Dim TABLE_2 As String = "EUPENC2_B"
        ' Both tables must be created before any series is built, because every later line reaches
        ' them through TABLES(TABLE_1) or hands TABLE_2 to the helpers. Adding them again on the
        ' same TABLES raises ArgumentException before any data is written.
        TABLES.Add(TABLE_1, New Hashtable)
        TABLES.Add(TABLE_2, New Hashtable)
        ' id is passed to every helper call and is set back to 0 before each run, so no run
        ' inherits the value left by the run before it.
        Dim id As Integer = 0
        ' The empty initial value is never used, because the first series overwrites it on the
        ' next line.
        Dim current_key As String = ""
        ' Keys are three numbers separated by slashes. Six are built: 1/1/1, 1/2/3, 23/1/1,
        ' 23/2/3, 24/1/1 and 24/2/3. The key ending /1/1 of each pair is always built first.
        current_key = "1/1/1"
        ' TABLES(TABLE_1) is typed Object, so .add and .item bind late at run time, which needs
        ' Option Strict Off. A repeated current_key would make this Hashtable.Add throw.
        TABLES(TABLE_1).add(current_key, New ArrayList)
        ' The list is filled in ascending order, from 1.5 up to 400 for this key: 17 values, with
        ' the mixed Double and Integer literals boxed as they are added.
        TABLES(TABLE_1).item(current_key).add(1.5)
        TABLES(TABLE_1).item(current_key).add(2.5)
        TABLES(TABLE_1).item(current_key).add(4)
        TABLES(TABLE_1).item(current_key).add(6)
        TABLES(TABLE_1).item(current_key).add(10)
        TABLES(TABLE_1).item(current_key).add(16)
        TABLES(TABLE_1).item(current_key).add(25)
        TABLES(TABLE_1).item(current_key).add(35)
        TABLES(TABLE_1).item(current_key).add(50)
        TABLES(TABLE_1).item(current_key).add(70)
        TABLES(TABLE_1).item(current_key).add(95)
        TABLES(TABLE_1).item(current_key).add(120)
        TABLES(TABLE_1).item(current_key).add(150)
        TABLES(TABLE_1).item(current_key).add(185)
        TABLES(TABLE_1).item(current_key).add(240)
        TABLES(TABLE_1).item(current_key).add(300)
        TABLES(TABLE_1).item(current_key).add(400)
        ' Resets the counter so the AddIt run for 1/1/1 starts from zero.
        id = 0
        ' There are 17 AddIt calls, one per list entry built above, with values rising from 24 to
        ' 746. The list for current_key already sits in TABLE_1 when the first call receives that
        ' key.
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 24)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 32)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 42)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 53)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 73)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 96)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 130)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 160)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 195)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 247)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 305)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 355)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 407)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 469)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 551)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 638)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 746)
        ' Resets the counter again, because the AddIt run has just passed it through 17 calls.
        id = 0
        ' There are 17 AddVdOther calls whose values fall as the list values rise, from 15.471
        ' down to 0.06. Every call in this method passes 0 as the sixth argument, and the /1/1
        ' keys pass 2 as the last one.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 15.471, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 9.474, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 5.894, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 3.938, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 2.344, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 1.47, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.93, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.67, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.495, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.343, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.247, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.196, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.159, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.127, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.096, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.077, 0, 2)
        ' 0.06 appears only in the two series that start with 1, as the 17th value that lines up
        ' with the list entry 400.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.06, 0, 2)
        ' 1/2/3 repeats the 17-entry list of 1/1/1. Its AddIt values are also identical to those
        ' of 1/1/1, so the two series differ only in the last AddVdOther argument.
        current_key = "1/2/3"
        TABLES(TABLE_1).add(current_key, New ArrayList)
        TABLES(TABLE_1).item(current_key).add(1.5)
        TABLES(TABLE_1).item(current_key).add(2.5)
        TABLES(TABLE_1).item(current_key).add(4)
        TABLES(TABLE_1).item(current_key).add(6)
        TABLES(TABLE_1).item(current_key).add(10)
        TABLES(TABLE_1).item(current_key).add(16)
        TABLES(TABLE_1).item(current_key).add(25)
        TABLES(TABLE_1).item(current_key).add(35)
        TABLES(TABLE_1).item(current_key).add(50)
        TABLES(TABLE_1).item(current_key).add(70)
        TABLES(TABLE_1).item(current_key).add(95)
        TABLES(TABLE_1).item(current_key).add(120)
        TABLES(TABLE_1).item(current_key).add(150)
        TABLES(TABLE_1).item(current_key).add(185)
        TABLES(TABLE_1).item(current_key).add(240)
        TABLES(TABLE_1).item(current_key).add(300)
        TABLES(TABLE_1).item(current_key).add(400)
        ' Resets the counter for the 1/2/3 AddIt run.
        id = 0
        ' Same 17 values, 24 to 746, as the 1/1/1 run. This is the only pair of series in the
        ' method whose AddIt values match.
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 24)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 32)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 42)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 53)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 73)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 96)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 130)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 160)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 195)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 247)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 305)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 355)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 407)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 469)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 551)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 638)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 746)
        ' Resets the counter before the AddVdOther run for 1/2/3.
        id = 0
        ' Math.Sqrt(3), about 1.732, replaces the 2 used for 1/1/1. Throughout the method, keys
        ' ending /2/3 get Math.Sqrt(3) and keys ending /1/1 get 2, with the same sequence of first
        ' values.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 15.471, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 9.474, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 5.894, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 3.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 2.344, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.495, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.343, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.247, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.196, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.159, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.127, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.096, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.077, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.06, 0, Math.Sqrt(3))
        ' DC_Current_Table is a single Dictionary built once, inside the 1/2/3 section. The series
        ' starting with 23 and 24 add no counterpart to it.
        Dim DC_Current_Table As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled. Because the Dictionary is an object
        ' held by reference, the entries added below are visible through TABLES. The key is
        ' TABLE_2's name with _DC appended, stored at the top level of TABLES rather than inside
        ' the TABLE_2 Hashtable.
        TABLES.Add(TABLE_2 & "_DC", DC_Current_Table)
        DC_Current_Table.Add(1.5, 30.942)
        DC_Current_Table.Add(2.5, 18.948)
        DC_Current_Table.Add(4, 11.788)
        DC_Current_Table.Add(6, 7.876)
        DC_Current_Table.Add(10, 4.688)
        DC_Current_Table.Add(16, 2.94)
        DC_Current_Table.Add(25, 1.86)
        DC_Current_Table.Add(35, 1.34)
        DC_Current_Table.Add(50, 0.99)
        DC_Current_Table.Add(70, 0.686)
        DC_Current_Table.Add(95, 0.494)
        DC_Current_Table.Add(120, 0.392)
        DC_Current_Table.Add(150, 0.318)
        DC_Current_Table.Add(185, 0.254)
        DC_Current_Table.Add(240, 0.192)
        DC_Current_Table.Add(300, 0.154)
        ' The 400 key here has no counterpart in the 23 and 24 series, whose lists stop at 300.
        DC_Current_Table.Add(400, 0.12)

        ' From here on, every list has 16 entries ending at 300, so every AddIt and AddVdOther run
        ' below has 16 calls to match.
        current_key = "23/1/1"
        TABLES(TABLE_1).add(current_key, New ArrayList)
        TABLES(TABLE_1).item(current_key).add(1.5)
        TABLES(TABLE_1).item(current_key).add(2.5)
        TABLES(TABLE_1).item(current_key).add(4)
        TABLES(TABLE_1).item(current_key).add(6)
        TABLES(TABLE_1).item(current_key).add(10)
        TABLES(TABLE_1).item(current_key).add(16)
        TABLES(TABLE_1).item(current_key).add(25)
        TABLES(TABLE_1).item(current_key).add(35)
        TABLES(TABLE_1).item(current_key).add(50)
        TABLES(TABLE_1).item(current_key).add(70)
        TABLES(TABLE_1).item(current_key).add(95)
        TABLES(TABLE_1).item(current_key).add(120)
        TABLES(TABLE_1).item(current_key).add(150)
        TABLES(TABLE_1).item(current_key).add(185)
        TABLES(TABLE_1).item(current_key).add(240)
        TABLES(TABLE_1).item(current_key).add(300)
        ' Resets the counter for the 23/1/1 AddIt run.
        id = 0
        ' The values run from 27 to 502. They are higher than 1/1/1 at the small end (27 vs 24)
        ' and lower from the tenth entry on (225 vs 247).
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 27)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 35)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 46)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 58)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 77)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 100)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 129)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 155)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 183)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 225)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 270)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 306)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 343)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 387)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 448)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 502)
        ' Resets the counter before the 23/1/1 AddVdOther run.
        id = 0
        ' These are the first 16 of the 17 values used for 1/1/1, with 2 as the last argument.
        ' 0.06 is dropped along with the missing 400 entry.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 15.471, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 9.474, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 5.894, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 3.938, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 2.344, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 1.47, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.93, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.67, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.495, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.343, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.247, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.196, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.159, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.127, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.096, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.077, 0, 2)
        ' 23/2/3 uses the same 16-entry list as 23/1/1.
        current_key = "23/2/3"
        TABLES(TABLE_1).add(current_key, New ArrayList)
        TABLES(TABLE_1).item(current_key).add(1.5)
        TABLES(TABLE_1).item(current_key).add(2.5)
        TABLES(TABLE_1).item(current_key).add(4)
        TABLES(TABLE_1).item(current_key).add(6)
        TABLES(TABLE_1).item(current_key).add(10)
        TABLES(TABLE_1).item(current_key).add(16)
        TABLES(TABLE_1).item(current_key).add(25)
        TABLES(TABLE_1).item(current_key).add(35)
        TABLES(TABLE_1).item(current_key).add(50)
        TABLES(TABLE_1).item(current_key).add(70)
        TABLES(TABLE_1).item(current_key).add(95)
        TABLES(TABLE_1).item(current_key).add(120)
        TABLES(TABLE_1).item(current_key).add(150)
        TABLES(TABLE_1).item(current_key).add(185)
        TABLES(TABLE_1).item(current_key).add(240)
        TABLES(TABLE_1).item(current_key).add(300)
        ' Resets the counter for the 23/2/3 AddIt run.
        id = 0
        ' The values run from 23 to 419, lower position by position than 23/1/1. For example, the
        ' first is 23 vs 27 and the last is 419 vs 502.
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 23)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 30)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 39)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 49)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 65)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 84)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 107)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 129)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 153)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 188)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 226)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 257)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 287)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 324)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 375)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 419)
        ' Resets the counter before the 23/2/3 AddVdOther run.
        id = 0
        ' The same 16 values as 23/1/1, with Math.Sqrt(3) in place of 2 as the last argument.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 15.471, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 9.474, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 5.894, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 3.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 2.344, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.495, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.343, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.247, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.196, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.159, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.127, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.096, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.077, 0, Math.Sqrt(3))
        ' 24/1/1 again has 16 list entries from 1.5 to 300.
        current_key = "24/1/1"
        TABLES(TABLE_1).add(current_key, New ArrayList)
        TABLES(TABLE_1).item(current_key).add(1.5)
        TABLES(TABLE_1).item(current_key).add(2.5)
        TABLES(TABLE_1).item(current_key).add(4)
        TABLES(TABLE_1).item(current_key).add(6)
        TABLES(TABLE_1).item(current_key).add(10)
        TABLES(TABLE_1).item(current_key).add(16)
        TABLES(TABLE_1).item(current_key).add(25)
        TABLES(TABLE_1).item(current_key).add(35)
        TABLES(TABLE_1).item(current_key).add(50)
        TABLES(TABLE_1).item(current_key).add(70)
        TABLES(TABLE_1).item(current_key).add(95)
        TABLES(TABLE_1).item(current_key).add(120)
        TABLES(TABLE_1).item(current_key).add(150)
        TABLES(TABLE_1).item(current_key).add(185)
        TABLES(TABLE_1).item(current_key).add(240)
        TABLES(TABLE_1).item(current_key).add(300)
        ' Resets the counter for the 24/1/1 AddIt run.
        id = 0
        ' The values run from 25 to 446, between the 23/1/1 and 1/1/1 figures at most positions.
        ' For example, the last is 446, against 502 for 23/1/1.
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 25)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 33)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 43)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 53)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 71)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 91)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 116)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 139)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 164)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 203)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 239)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 271)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 306)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 343)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 395)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 446)
        ' Resets the counter before the 24/1/1 AddVdOther run.
        id = 0
        ' The 16 values are unchanged from 23/1/1, with 2 as the last argument, so only the AddIt
        ' values tell the 23 and 24 series apart.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 15.471, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 9.474, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 5.894, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 3.938, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 2.344, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 1.47, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.93, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.67, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.495, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.343, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.247, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.196, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.159, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.127, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.096, 0, 2)
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.077, 0, 2)

        ' 24/2/3 is the last series, with the same 16-entry list.
        current_key = "24/2/3"
        TABLES(TABLE_1).add(current_key, New ArrayList)
        TABLES(TABLE_1).item(current_key).add(1.5)
        TABLES(TABLE_1).item(current_key).add(2.5)
        TABLES(TABLE_1).item(current_key).add(4)
        TABLES(TABLE_1).item(current_key).add(6)
        TABLES(TABLE_1).item(current_key).add(10)
        TABLES(TABLE_1).item(current_key).add(16)
        TABLES(TABLE_1).item(current_key).add(25)
        TABLES(TABLE_1).item(current_key).add(35)
        TABLES(TABLE_1).item(current_key).add(50)
        TABLES(TABLE_1).item(current_key).add(70)
        TABLES(TABLE_1).item(current_key).add(95)
        TABLES(TABLE_1).item(current_key).add(120)
        TABLES(TABLE_1).item(current_key).add(150)
        TABLES(TABLE_1).item(current_key).add(185)
        TABLES(TABLE_1).item(current_key).add(240)
        TABLES(TABLE_1).item(current_key).add(300)
        ' Resets the counter for the final AddIt run.
        id = 0
        ' The values run from 21 to 365, the lowest of the six series at every position. For
        ' example, the tenth value is 167, against 188 for 23/2/3.
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 21)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 28)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 36)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 44)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 58)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 75)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 96)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 115)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 135)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 167)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 197)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 223)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 251)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 281)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 324)
        AddIt(TABLES, TABLE_1, TABLE_2, current_key, id, 365)
        ' Resets the counter before the final AddVdOther run.
        id = 0
        ' The same 16 values as 23/2/3, with Math.Sqrt(3) as the last argument.
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 15.471, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 9.474, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 5.894, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 3.938, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 2.344, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 1.47, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.93, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.67, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.495, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.343, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.247, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.196, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.159, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.127, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.096, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_1, TABLE_2, current_key, id, 0.077, 0, Math.Sqrt(3))
        ' Every path that finishes returns the Integer 0, boxed as Object. Callers read the tables
        ' from TABLES, not from this value.
        Return 0
    End Function
End Module
