' Builds two nested Hashtables inside a caller-supplied Hashtable, under the keys "IS694CuS_A" and
' "IS694CuS_B", and fills them with data for two conductor arrangements, "1/1/1" and "1/2/3". For
' each arrangement, the code first writes an ArrayList of sizes directly into the A table. It then
' makes one AddIt call per size with a whole-number value, and one AddVdOther call per size with a
' decimal value. Each call receives both table keys, the arrangement key and a shared counter.
' Within an arrangement, the three sequences line up by position, so they must stay the same
' length and order.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES belongs to the caller and is changed in place. Hashtable.Add throws ArgumentException
    ''' for a key that is already present, so a second call on the same Hashtable fails at the first
    ''' Add, before anything else is written.
    ''' </summary>
    Friend Function load_tablesIS694Cu_Single(ByVal TABLES As Hashtable) As Object
        ' These strings become the keys in TABLES, so any later lookup of these tables has to use
        ' exactly these names.
        Dim TABLE_NA As String = "IS694CuS_A"
        Dim TABLE_NB As String = "IS694CuS_B"
        TABLES.Add(TABLE_NA, New Hashtable)
        TABLES.Add(TABLE_NB, New Hashtable)

        ' The function sets i only to 0 and otherwise just passes it to every AddIt and AddVdOther
        ' call.
        Dim i As Integer = 0
        Dim conductor As String
        conductor = "1/1/1"
        ' The Hashtable items are Object, so these add and item calls are late-bound. That needs
        ' Option Strict Off, and a misspelled member only fails at run time. Only the A table gets
        ' a size list here; this function never writes to the B table directly.
        TABLES(TABLE_NA).add(conductor, New ArrayList)
        ' Twenty sizes, from 1 to 630, in ascending order. The nth size pairs with the nth AddIt
        ' and nth AddVdOther call below, so 1 goes with 12 and 23.33, and 630 goes with 808 and
        ' 0.036736.
        TABLES(TABLE_NA).item(conductor).add(1)
        TABLES(TABLE_NA).item(conductor).add(1.5)
        TABLES(TABLE_NA).item(conductor).add(2.5)
        TABLES(TABLE_NA).item(conductor).add(4)
        TABLES(TABLE_NA).item(conductor).add(6)
        TABLES(TABLE_NA).item(conductor).add(10)
        TABLES(TABLE_NA).item(conductor).add(16)
        TABLES(TABLE_NA).item(conductor).add(25)
        TABLES(TABLE_NA).item(conductor).add(35)
        TABLES(TABLE_NA).item(conductor).add(50)
        TABLES(TABLE_NA).item(conductor).add(70)
        TABLES(TABLE_NA).item(conductor).add(95)
        TABLES(TABLE_NA).item(conductor).add(120)
        TABLES(TABLE_NA).item(conductor).add(150)
        TABLES(TABLE_NA).item(conductor).add(185)
        TABLES(TABLE_NA).item(conductor).add(240)
        TABLES(TABLE_NA).item(conductor).add(300)
        TABLES(TABLE_NA).item(conductor).add(400)
        TABLES(TABLE_NA).item(conductor).add(500)
        TABLES(TABLE_NA).item(conductor).add(630)

        ' Zeroed before each run of helper calls, so every run starts from the same counter value.
        i = 0
        ' There are twenty AddIt calls, one per size above, in the same order. Adding or removing
        ' a size means adding or removing the matching call here and in the AddVdOther run.
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 12)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 16)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 22)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 29)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 37)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 51)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 68)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 86)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 110)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 145)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 200)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 235)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 270)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 310)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 360)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 425)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 490)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 590)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 686)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 808)

        i = 0
        ' Every call in this run passes 0 and 2 as its last two arguments. Only the per-size value
        ' varies, and it falls as the size grows.
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 23.33, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 17.024, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 10.2144, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 6.336, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 4.224, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 2.4448, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 1.5488, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.9984, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.70912, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.49408, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.34816, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.26368, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.20608, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.16512, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.13568, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.102528, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.082048, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.062208, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.049152, 0, 2)
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.036736, 0, 2)

        '----------------------------------------------------------------
        conductor = "1/2/3"
        ' The second arrangement starts at 1.5 rather than 1, so it has 19 entries. Each of its
        ' three sequences is the first arrangement's sequence with the first item dropped; for
        ' example, 1.5 pairs with 16 and 17.024 here, just as it does above.
        TABLES(TABLE_NA).add(conductor, New ArrayList)
        TABLES(TABLE_NA).item(conductor).add(1.5)
        TABLES(TABLE_NA).item(conductor).add(2.5)
        TABLES(TABLE_NA).item(conductor).add(4)
        TABLES(TABLE_NA).item(conductor).add(6)
        TABLES(TABLE_NA).item(conductor).add(10)
        TABLES(TABLE_NA).item(conductor).add(16)
        TABLES(TABLE_NA).item(conductor).add(25)
        TABLES(TABLE_NA).item(conductor).add(35)
        TABLES(TABLE_NA).item(conductor).add(50)
        TABLES(TABLE_NA).item(conductor).add(70)
        TABLES(TABLE_NA).item(conductor).add(95)
        TABLES(TABLE_NA).item(conductor).add(120)
        TABLES(TABLE_NA).item(conductor).add(150)
        TABLES(TABLE_NA).item(conductor).add(185)
        TABLES(TABLE_NA).item(conductor).add(240)
        TABLES(TABLE_NA).item(conductor).add(300)
        TABLES(TABLE_NA).item(conductor).add(400)
        TABLES(TABLE_NA).item(conductor).add(500)
        TABLES(TABLE_NA).item(conductor).add(630)

        ' Zeroed again before the second arrangement's helper calls.
        i = 0
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 16)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 22)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 29)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 37)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 51)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 68)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 86)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 110)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 145)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 200)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 235)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 270)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 310)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 360)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 425)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 490)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 590)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 686)
        AddIt(TABLES, TABLE_NA, TABLE_NB, conductor, i, 808)

        i = 0
        ' The values are the first arrangement's run without 23.33. The last argument is
        ' Math.Sqrt(3), about 1.732, instead of 2, and that factor is the only other difference
        ' between the two arrangements' AddVdOther calls.
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 17.024, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 10.2144, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 6.336, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 4.224, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 2.4448, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 1.5488, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.9984, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.70912, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.49408, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.34816, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.26368, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.20608, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.16512, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.13568, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.102528, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.082048, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.062208, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.049152, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE_NA, TABLE_NB, conductor, i, 0.036736, 0, Math.Sqrt(3))

        ' The result is always 0, whatever was added. Any failure surfaces as an exception from
        ' Hashtable.Add or a late-bound call, not through this value.
        Return 0
    End Function
End Module
