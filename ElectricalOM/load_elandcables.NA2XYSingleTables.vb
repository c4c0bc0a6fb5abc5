' Fills a caller-supplied Hashtable with fixed lookup data for one cable family, held in two
' nested Hashtables registered under names ending in _A and _B. For each of five keys, the _A
' table first gets an ArrayList of sizes, then a run of AddIt calls, then a run of AddVdOther
' calls. In every block each run has as many calls as the list has entries. The counter i is reset
' to zero before every run and passed to each call with the key. The results live only in the
' mutated TABLES argument.
Partial Module load_elandcables

    ''' <summary>
    ''' TABLES must not already contain either table name, because Hashtable.Add throws
    ''' ArgumentException on a duplicate key, so a second call on the same Hashtable fails at the
    ''' first Add. The Object return is always 0 and carries no data.
    ''' </summary>
    Friend Function load_tablesElandElandNA2XY_Singlecore(ByVal TABLES As Hashtable) As Object
        Dim i As Integer
        Dim tablename_add, tablename_remove As String
        Dim key As String

        Dim TABLE_A_Name = "ElandNA2XY-S_A"
        Dim TABLE_B_Name = "ElandNA2XY-S_B"


        ' Both inner tables exist before any row is written, so the later TABLES(name) lookups
        ' never find a missing entry.
        TABLES.Add(TABLE_A_Name, New Hashtable)
        TABLES.Add(TABLE_B_Name, New Hashtable)

        ' These aliases hold the same strings as the A and B names. Only the AddVdOther calls use
        ' them, while AddIt is given the names directly.
        tablename_add = TABLE_A_Name
        tablename_remove = TABLE_B_Name

        '1/1/1

        i = 0
        key = "1/1/1"
        ' TABLES(name) returns Object, so .add and .item are late-bound calls that compile only
        ' with Option Strict Off. Adding an existing key to the inner table would throw, so each
        ' key string must appear once.
        TABLES(TABLE_A_Name).add(key, New ArrayList())
        TABLES(TABLE_A_Name).item(key).add(120)
        TABLES(TABLE_A_Name).item(key).add(150)
        TABLES(TABLE_A_Name).item(key).add(185)
        TABLES(TABLE_A_Name).item(key).add(240)
        TABLES(TABLE_A_Name).item(key).add(300)
        TABLES(TABLE_A_Name).item(key).add(400)
        TABLES(TABLE_A_Name).item(key).add(500)
        ' Each run starts from i = 0, so this run is independent of whatever i held after the list
        ' was built.
        i = 0
        ' Seven AddIt values, matching the seven sizes just added for this key.
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 366)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 420)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 486)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 585)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 675)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 798)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 926)
        i = 0
        ' For this key the last argument is 2. The second-to-last argument is 0 in every
        ' AddVdOther call in the function.
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.3, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.25, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.2, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.15, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.12, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.09, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.07, 0, 2)

        '1/2/3


        key = "1/2/3"
        TABLES(TABLE_A_Name).add(key, New ArrayList())
        TABLES(TABLE_A_Name).item(key).add(120)
        TABLES(TABLE_A_Name).item(key).add(150)
        TABLES(TABLE_A_Name).item(key).add(185)
        TABLES(TABLE_A_Name).item(key).add(240)
        TABLES(TABLE_A_Name).item(key).add(300)
        TABLES(TABLE_A_Name).item(key).add(400)
        TABLES(TABLE_A_Name).item(key).add(500)
        ' Resetting i keeps this key's AddIt run from carrying over the count left by the previous
        ' key's AddVdOther run.
        i = 0
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 366)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 420)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 486)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 585)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 675)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 798)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 926)

        ' The AddVdOther run gets its own reset, as in every block.
        i = 0
        '06-07-2018 3 cable as dimeter shoud be equal one conductor

        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.3, 0, Math.Sqrt(3))
        ' This key passes Math.Sqrt(3), about 1.732, where 1/1/1 passes 2; the other arguments
        ' match the 1/1/1 run value for value.
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.2, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.15, 0, Math.Sqrt(3))


        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.12, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.09, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.07, 0, Math.Sqrt(3))



        '1/3/3

        key = "1/3/3"
        TABLES(TABLE_A_Name).add(key, New ArrayList())
        TABLES(TABLE_A_Name).item(key).add(120)
        TABLES(TABLE_A_Name).item(key).add(150)
        TABLES(TABLE_A_Name).item(key).add(185)
        TABLES(TABLE_A_Name).item(key).add(240)
        TABLES(TABLE_A_Name).item(key).add(300)
        TABLES(TABLE_A_Name).item(key).add(400)
        TABLES(TABLE_A_Name).item(key).add(500)
        ' An eighth size, 630, is added here, so both runs below have eight calls each.
        TABLES(TABLE_A_Name).item(key).add(630)
        i = 0
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 296)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 341)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 395)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 475)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 548)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 659)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 814)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 822)
        ' Without this reset the AddVdOther run would start from the count left by the eight AddIt
        ' calls.
        i = 0
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.3, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.2, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.12, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.09, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.07, 0, Math.Sqrt(3))
        ' The eighth AddVdOther call pairs with the extra 630 entry; dropping either would leave
        ' the list and this run with different counts.
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.06, 0, Math.Sqrt(3))

        '24/1/1

        key = "24/1/1"
        ' Same seven sizes as 1/1/1, but smaller AddIt values follow, for example 323 against 366
        ' for the first entry.
        TABLES(TABLE_A_Name).add(key, New ArrayList())
        TABLES(TABLE_A_Name).item(key).add(120)
        TABLES(TABLE_A_Name).item(key).add(150)
        TABLES(TABLE_A_Name).item(key).add(185)
        TABLES(TABLE_A_Name).item(key).add(240)
        TABLES(TABLE_A_Name).item(key).add(300)
        TABLES(TABLE_A_Name).item(key).add(400)
        TABLES(TABLE_A_Name).item(key).add(500)
        i = 0
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 323)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 361)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 408)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 476)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 537)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 616)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 699)
        ' '18-07-2018 'cange because only one wire with Lkn support
        i = 0
        ' Like 1/1/1, this key uses 2 as the last argument rather than Math.Sqrt(3).
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.3, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.25, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.2, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.15, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.12, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.09, 0, 2)
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.07, 0, 2)

        '24/3/3

        key = "24/3/3"
        TABLES(TABLE_A_Name).add(key, New ArrayList())
        TABLES(TABLE_A_Name).item(key).add(120)
        TABLES(TABLE_A_Name).item(key).add(150)
        TABLES(TABLE_A_Name).item(key).add(185)
        TABLES(TABLE_A_Name).item(key).add(240)
        TABLES(TABLE_A_Name).item(key).add(300)
        TABLES(TABLE_A_Name).item(key).add(400)
        TABLES(TABLE_A_Name).item(key).add(500)
        ' As in 1/3/3, the list ends with 630 and both runs below have eight calls.
        TABLES(TABLE_A_Name).item(key).add(630)
        i = 0
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 274)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 308)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 350)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 408)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 462)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 547)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 621)
        AddIt(TABLES, TABLE_A_Name, TABLE_B_Name, key, i, 687)
        i = 0

        ' Same Math.Sqrt(3) factor and the same eight first arguments, 0.3 down to 0.06, as the
        ' 1/3/3 block.
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.3, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.2, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.12, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.09, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.07, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tablename_add, tablename_remove, key, i, 0.06, 0, Math.Sqrt(3))

        ' Callers must read the filled tables from TABLES, not from this constant return value.
        Return 0
    End Function
End Module
