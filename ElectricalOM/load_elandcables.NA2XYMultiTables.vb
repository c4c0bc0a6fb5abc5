' Fills a shared Hashtable with two new lookup tables, named by Table1A and Table1B, for four
' keys: 1/1/1, 1/2/3, 24/1/1 and 24/2/3. For each key it first stores an ArrayList of eleven
' ascending integers directly under Table1A. It then makes eleven calls to
' load_data_tables17.AddIt and eleven to load_data_tables17.AddVdOther, passing the whole TABLES
' object, both table names, the key and ikey. Nothing here writes into Table1B, so any content it
' gets comes from those helpers. For every key the list goes in before its helper calls, and ikey
' is put back to 0 before each run of helper calls. The four key blocks differ only in their AddIt
' values and in the last AddVdOther argument.
Partial Module load_elandcables
    ''' <summary>
    ''' TABLES must not already hold either table name, because Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so a second call on the same Hashtable fails at the
    ''' first Add and loads nothing new. No return type is declared, so the function returns Object,
    ''' and it returns 0 on every path that does not throw.
    ''' </summary>
    Friend Function load_tablesElandElandNA2XY_Multicore(ByVal TABLES As System.Collections.Hashtable)
        Dim Table1A As String = "ElandNA2XY-M_A"
        Dim Table1B As String = "ElandNA2XY-M_B"
        TABLES.Add(Table1A, New Hashtable)
        TABLES.Add(Table1B, New Hashtable)

        ' Counter handed to every helper call. It is set back to 0 before each run, so each run of
        ' eleven calls begins from the same value, whatever the helpers do with it.
        Dim ikey As Integer = 0
        '/////////////////////////////////////////////    '/////////////////////////////////////////////
        '/////////////////////////////////////////////    ElandNA2XY_sidodiamonimo_2 (M)
        '/////////////////////////////////////////////    
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        Dim keyX As String = "1/1/1"
        ' TABLES(Table1A) comes back typed as Object, so add and item are late bound and this code
        ' compiles only with Option Strict Off. The list holds eleven boxed Integer values rising
        ' from 16 to 300.
        TABLES(Table1A).add(keyX, New System.Collections.ArrayList)
        TABLES(Table1A).item(keyX).add(16)
        TABLES(Table1A).item(keyX).add(25)
        TABLES(Table1A).item(keyX).add(35)
        TABLES(Table1A).item(keyX).add(50)
        TABLES(Table1A).item(keyX).add(70)
        TABLES(Table1A).item(keyX).add(95)
        TABLES(Table1A).item(keyX).add(120)
        TABLES(Table1A).item(keyX).add(150)
        TABLES(Table1A).item(keyX).add(185)
        TABLES(Table1A).item(keyX).add(240)
        TABLES(Table1A).item(keyX).add(300)
        ' The eleven AddIt calls carry values from 65 to 501 for this key. They line up with the
        ' eleven list entries only by call order, so the sixth call, 232, pairs with the sixth
        ' entry, 95. Adding or dropping a call without doing the same to the list breaks that
        ' pairing.
        ikey = 0
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 65)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 100)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 122)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 147)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 180)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 232)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 270)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 308)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 357)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 435)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 501)
        ' Reset so the AddVdOther run also starts from 0. Its eleven values fall from 2.29 to
        ' 0.12, the third argument is always 0.0, and the last argument is 2 for this key.
        ikey = 0
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 2.29, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.44, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.04, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.77, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.53, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.38, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.3, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.25, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.2, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.15, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.12, 0.0, 2)

        '/////////////////////////////////////////////    '/////////////////////////////////////////////
        '/////////////////////////////////////////////    ElandNA2XY_trifaziko_2 (M)
        '/////////////////////////////////////////////    
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        keyX = "1/2/3"
        ' Same eleven entries as key 1/1/1, stored before this key's helper calls, the same order
        ' used for every key.
        TABLES(Table1A).add(keyX, New System.Collections.ArrayList)
        TABLES(Table1A).item(keyX).add(16)
        TABLES(Table1A).item(keyX).add(25)
        TABLES(Table1A).item(keyX).add(35)
        TABLES(Table1A).item(keyX).add(50)
        TABLES(Table1A).item(keyX).add(70)
        TABLES(Table1A).item(keyX).add(95)
        TABLES(Table1A).item(keyX).add(120)
        TABLES(Table1A).item(keyX).add(150)
        TABLES(Table1A).item(keyX).add(185)
        TABLES(Table1A).item(keyX).add(240)
        TABLES(Table1A).item(keyX).add(300)
        ikey = 0
        ' The AddIt values here repeat those of key 1/1/1 one for one, from 65 up to 501.
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 65)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 100)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 122)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 147)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 180)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 232)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 270)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 308)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 357)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 435)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 501)
        ikey = 0
        ' Only the last argument differs from the 1/1/1 block: Math.Sqrt(3), about 1.732, instead
        ' of 2. The eleven values and the 0.0 third argument are unchanged.
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 2.29, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.44, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.04, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.77, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.53, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.38, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.3, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.25, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.2, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.15, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.12, 0.0, Math.Sqrt(3))
        '/////////////////////////////////////////////    '/////////////////////////////////////////////
        '/////////////////////////////////////////////    ElandNA2XYFY_sidodiamonimo_2 (M)
        '/////////////////////////////////////////////    
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        keyX = "24/1/1"
        ' The keys starting with 24 reuse the same eleven list entries but take their own AddIt
        ' run.
        TABLES(Table1A).add(keyX, New System.Collections.ArrayList)
        TABLES(Table1A).item(keyX).add(16)
        TABLES(Table1A).item(keyX).add(25)
        TABLES(Table1A).item(keyX).add(35)
        TABLES(Table1A).item(keyX).add(50)
        TABLES(Table1A).item(keyX).add(70)
        TABLES(Table1A).item(keyX).add(95)
        TABLES(Table1A).item(keyX).add(120)
        TABLES(Table1A).item(keyX).add(150)
        TABLES(Table1A).item(keyX).add(185)
        TABLES(Table1A).item(keyX).add(240)
        TABLES(Table1A).item(keyX).add(300)
        ikey = 0
        ' Values run from 85 to 455, higher than for the keys starting with 1 at the small end and
        ' lower at the large end. The first entry, 16, gets 85 here against 65, while the last
        ' entry, 300, gets 455 against 501. The two runs cross between the sixth call (233 against
        ' 232) and the seventh (266 against 270).
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 85)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 111)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 132)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 157)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 195)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 233)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 266)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 299)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 340)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 401)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 455)
        ikey = 0
        ' This AddVdOther run is identical to the 1/1/1 block, with 2 as the last argument.
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 2.29, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.44, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.04, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.77, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.53, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.38, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.3, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.25, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.2, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.15, 0.0, 2)
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.12, 0.0, 2)
        '/////////////////////////////////////////////    '/////////////////////////////////////////////
        '/////////////////////////////////////////////    ElandNA2XYFY_trifaziko_2 (M)
        '/////////////////////////////////////////////    
        '/////////////////////////////////////////////
        '/////////////////////////////////////////////
        keyX = "24/2/3"
        ' Last key. As with key 1/2/3, a key ending in 2/3 uses Math.Sqrt(3) as the last
        ' AddVdOther argument, while the keys ending in 1/1 use 2.
        TABLES(Table1A).add(keyX, New System.Collections.ArrayList)
        TABLES(Table1A).item(keyX).add(16)
        TABLES(Table1A).item(keyX).add(25)
        TABLES(Table1A).item(keyX).add(35)
        TABLES(Table1A).item(keyX).add(50)
        TABLES(Table1A).item(keyX).add(70)
        TABLES(Table1A).item(keyX).add(95)
        TABLES(Table1A).item(keyX).add(120)
        TABLES(Table1A).item(keyX).add(150)
        TABLES(Table1A).item(keyX).add(185)
        TABLES(Table1A).item(keyX).add(240)
        TABLES(Table1A).item(keyX).add(300)
        ikey = 0
        ' Same AddIt values as key 24/1/1, so the two keys starting with 24 differ only in their
        ' AddVdOther factor.
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 85)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 111)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 132)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 157)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 195)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 233)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 266)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 299)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 340)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 401)
        Call load_data_tables17.AddIt(TABLES, Table1A, Table1B, keyX, ikey, 455)
        ikey = 0
        ' Same run as key 1/2/3, with Math.Sqrt(3) as the last argument and 0.0 as the third.
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 2.29, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.44, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 1.04, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.77, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.53, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.38, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.3, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.25, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.2, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.15, 0.0, Math.Sqrt(3))
        Call load_data_tables17.AddVdOther(TABLES, Table1A, Table1B, keyX, ikey, 0.12, 0.0, Math.Sqrt(3))

        ' A fixed 0 is returned. The loaded data reaches the caller only through the Hashtable
        ' passed in, since ByVal copies the reference and not the table.
        Return 0
    End Function
End Module
