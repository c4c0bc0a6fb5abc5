' Builds two named lookup tables inside the caller's Hashtable and fills the first with per-key
' lists of numbers, using the helpers AddIt and AddVdOther to add further values for each key.
' Four keys are loaded in a fixed order, "1/1/1", "1/2/3", "24/1/1" and "24/2/3". Each key gets
' one eleven-entry list written directly, then eleven AddIt calls and eleven AddVdOther calls, so
' the counts match position for position. The shared counter i is set back to 0 before each run of
' helper calls.
Imports ElectricalOMCommon
Imports System.Math
Imports MathNet


Module load_cables_other

    ''' <summary>
    ''' TABLES must not already hold either table name, because Hashtable.Add throws
    ''' ArgumentException on a duplicate key. A second call on the same Hashtable therefore fails at
    ''' the first Add, before any entries are written.
    ''' </summary>
    Friend Function load_tablesSUBCABScreened(ByVal TABLES As Hashtable)

        Dim nam_table1 As String = "VFDScreenedSUBCAB_A"
        Dim nam_table2 As String = "VFDScreenedSUBCAB_B"
        ' The second table is created empty here. Nothing in this function writes to it directly,
        ' so whatever it holds comes from the two helpers it is passed to.
        TABLES.Add(nam_table1, New Hashtable)
        TABLES.Add(nam_table2, New Hashtable)

        ' The counter is passed to every helper call. This function only ever sets it to 0, before
        ' each run of eleven calls.
        Dim i As Integer = 0
        Dim key As String = "1/1/1"

        ' TABLES.Item returns Object, so .add and .item bind late and need Option Strict Off. A
        ' misspelt key makes .item return Nothing, and the following .add then fails with
        ' NullReferenceException.
        TABLES.Item(nam_table1).add(key, New ArrayList())
        TABLES.Item(nam_table1).item(key).add(4.5)
        TABLES.Item(nam_table1).item(key).add(7.5)
        TABLES.Item(nam_table1).item(key).add(18)
        TABLES.Item(nam_table1).item(key).add(30)
        TABLES.Item(nam_table1).item(key).add(48)
        ' These two entries sit just above 48, so this list has no repeated value. The matching
        ' positions in "in_cpc" hold a plain 48 three times.
        TABLES.Item(nam_table1).item(key).add(48.000029999999995)
        TABLES.Item(nam_table1).item(key).add(48.00006)
        TABLES.Item(nam_table1).item(key).add(75)
        TABLES.Item(nam_table1).item(key).add(105)
        TABLES.Item(nam_table1).item(key).add(150)
        TABLES.Item(nam_table1).item(key).add(210)

        ' "in_cpc" is added only once, alongside "1/1/1", and has the same eleven positions. It
        ' matches the key's list except at positions 5 to 7, where it repeats 48.
        TABLES.Item(nam_table1).add("in_cpc", New ArrayList())
        TABLES.Item(nam_table1).item("in_cpc").add(4.5)
        TABLES.Item(nam_table1).item("in_cpc").add(7.5)
        TABLES.Item(nam_table1).item("in_cpc").add(18.0)
        TABLES.Item(nam_table1).item("in_cpc").add(30)
        TABLES.Item(nam_table1).item("in_cpc").add(48)
        TABLES.Item(nam_table1).item("in_cpc").add(48)
        TABLES.Item(nam_table1).item("in_cpc").add(48)
        TABLES.Item(nam_table1).item("in_cpc").add(75)
        TABLES.Item(nam_table1).item("in_cpc").add(105)
        TABLES.Item(nam_table1).item("in_cpc").add(150)
        TABLES.Item(nam_table1).item("in_cpc").add(210)


        ' Eleven AddIt calls, one for each entry of the list above. "1/2/3" later uses exactly the
        ' same values, 23 rising to 346.
        i = 0
        AddIt(TABLES, nam_table1, nam_table2, key, i, 23)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 32)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 54)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 75)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 100)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 127)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 157)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 192)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 246)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 298)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 346)

        i = 0
        ' The second argument falls from 17.517 to 0.197 over the run, and the third is always 0.
        ' The last factor is 2/3, about 0.6667, for the first five positions.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 17.517, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 9.666, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 3.976, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 2.353, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 1.483, 0, (2 / 3))
        ' From here the 2/3 factor is scaled per position. Here 0.6667 × 1.5625 gives about
        ' 1.0417, and the next line gives 0.6667 × 2.1875, about 1.4583.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.938, 0, (2 / 3) * 1.5625)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.676, 0, (2 / 3) * 2.1875)
        ' Both this line and the next pass 0.6667 × 2 = 1.3333. The line after passes 0.6667 ×
        ' 1.9, about 1.2667.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.5, 0, (2 / 3) * 2)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.345, 0, (2 / 3) * 2)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.249, 0, (2 / 3) * 1.9)
        ' This last factor is given as a literal rather than as a multiple of 2/3.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.197, 0, 1.1428571428571428)
        '############################################################################################

        key = "1/2/3"

        ' This key's list counts up from 1.5 to 120 and has no near-duplicate entries. No "in_cpc"
        ' list is added for it.
        TABLES.Item(nam_table1).add(key, New ArrayList())
        TABLES.Item(nam_table1).item(key).add(1.5)
        TABLES.Item(nam_table1).item(key).add(2.5)
        TABLES.Item(nam_table1).item(key).add(6)
        TABLES.Item(nam_table1).item(key).add(10)
        TABLES.Item(nam_table1).item(key).add(16)
        TABLES.Item(nam_table1).item(key).add(25)
        TABLES.Item(nam_table1).item(key).add(35)
        TABLES.Item(nam_table1).item(key).add(50)
        TABLES.Item(nam_table1).item(key).add(70)
        TABLES.Item(nam_table1).item(key).add(95)
        TABLES.Item(nam_table1).item(key).add(120)

        i = 0
        AddIt(TABLES, nam_table1, nam_table2, key, i, 23)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 32)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 54)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 75)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 100)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 127)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 157)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 192)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 246)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 298)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 346)

        i = 0
        ' The second arguments match the "1/1/1" run one for one. The factor, however, is Sqrt(3),
        ' about 1.732, at every position instead of the varying 2/3-based values.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 17.517, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 9.666, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 3.976, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 2.353, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 1.483, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.938, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.676, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.5, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.345, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.249, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.197, 0, Sqrt(3))

        '############################################################################################

        key = "24/1/1"

        ' This list is identical to the one for "1/1/1", including the two values just above 48.
        ' No "in_cpc" entry is added here.
        TABLES.Item(nam_table1).add(key, New ArrayList())
        TABLES.Item(nam_table1).item(key).add(4.5)
        TABLES.Item(nam_table1).item(key).add(7.5)
        TABLES.Item(nam_table1).item(key).add(18)
        TABLES.Item(nam_table1).item(key).add(30)
        TABLES.Item(nam_table1).item(key).add(48)
        TABLES.Item(nam_table1).item(key).add(48.000029999999995)
        TABLES.Item(nam_table1).item(key).add(48.00006)
        TABLES.Item(nam_table1).item(key).add(75)
        TABLES.Item(nam_table1).item(key).add(105)
        TABLES.Item(nam_table1).item(key).add(150)
        TABLES.Item(nam_table1).item(key).add(210)

        i = 0
        ' These AddIt values differ from the "1/1/1" run. They are slightly higher at the first
        ' two positions (25 and 33 against 23 and 32) and lower from the third on, ending at 271
        ' against 346.
        AddIt(TABLES, nam_table1, nam_table2, key, i, 25)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 33)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 53)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 71)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 91)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 116)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 139)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 164)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 203)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 239)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 271)

        i = 0
        ' The AddVdOther arguments here match the "1/1/1" run exactly, scaled factors included.
        ' Only the AddIt values separate the two keys.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 17.517, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 9.666, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 3.976, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 2.353, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 1.483, 0, (2 / 3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.938, 0, (2 / 3) * 1.5625)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.676, 0, (2 / 3) * 2.1875)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.5, 0, (2 / 3) * 2)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.345, 0, (2 / 3) * 2)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.249, 0, (2 / 3) * 1.9)
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.197, 0, 1.1428571428571428)
        '############################################################################################

        key = "24/2/3"

        ' This list is the same as the one for "1/2/3", from 1.5 to 120.
        TABLES.Item(nam_table1).add(key, New ArrayList())
        TABLES.Item(nam_table1).item(key).add(1.5)
        TABLES.Item(nam_table1).item(key).add(2.5)
        TABLES.Item(nam_table1).item(key).add(6)
        TABLES.Item(nam_table1).item(key).add(10)
        TABLES.Item(nam_table1).item(key).add(16)
        TABLES.Item(nam_table1).item(key).add(25)
        TABLES.Item(nam_table1).item(key).add(35)
        TABLES.Item(nam_table1).item(key).add(50)
        TABLES.Item(nam_table1).item(key).add(70)
        TABLES.Item(nam_table1).item(key).add(95)
        TABLES.Item(nam_table1).item(key).add(120)

        i = 0
        ' These are the lowest AddIt values in the file, 21 rising to 223. At every position they
        ' sit below those for "1/2/3".
        AddIt(TABLES, nam_table1, nam_table2, key, i, 21)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 28)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 44)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 58)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 75)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 96)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 115)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 135)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 167)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 197)
        AddIt(TABLES, nam_table1, nam_table2, key, i, 223)

        i = 0
        ' The Sqrt(3) factor and the second arguments match "1/2/3" position for position.
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 17.517, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 9.666, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 3.976, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 2.353, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 1.483, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.938, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.676, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.5, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.345, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.249, 0, Sqrt(3))
        AddVdOther(TABLES, nam_table1, nam_table2, key, i, 0.197, 0, Sqrt(3))


        ' The function has no return type, so it returns Object, and it always returns 0. Any
        ' failure shows up as an exception from Hashtable or from the late-bound calls, not as a
        ' return code.
        Return 0

    End Function
End Module
