' Fills the caller's Hashtable with two nested tables, keyed "SUBCAB_A" and "SUBCAB_B", for four
' entries named "1/1/1", "1/2/3", "24/1/1" and "24/2/3". For each entry the function first stores
' a list of numbers under that name in the SUBCAB_A table. It then runs a sequence of rising
' numbers through AddIt and a sequence of falling numbers through AddVdOther, passing both the two
' table keys and the entry name. The list must exist before those runs, and Il_value is set to 0
' before each run. The function can be called only once per TABLES instance, because the keys it
' adds must not already be present.
Partial Module load_cables_other
    ''' <summary>
    ''' TABLES is passed ByVal, but a Hashtable is a reference type, so every entry added here lands
    ''' in the caller's object. With no As clause the function returns Object, and its result is
    ''' always the boxed Integer 0.
    ''' </summary>
    Friend Function load_tablesSUBCAB(ByVal TABLES As Hashtable)
            Dim label12 As String = "SUBCAB_A"

            Dim label13 As String = "SUBCAB_B"

            ' Hashtable.Add throws ArgumentException when the key already exists, so a second call
            ' with the same TABLES fails here before anything else is added. Pass a fresh
            ' Hashtable or remove both keys first.
            TABLES.Add(label12, New Hashtable)
            TABLES.Add(label13, New Hashtable)

            ' Il_value is handed to every AddIt and AddVdOther call and is set back to 0 before
            ' each run, so each run starts from 0.
            Dim Il_value As Int32

            Il_value = 0
            Dim table_name As String = "1/1/1"
            ' TABLES(label12) is typed Object, so add and item here are late-bound calls resolved
            ' at run time. This needs Option Strict to be off, and a mistyped member name fails
            ' only when the line runs.
            TABLES(label12).add(table_name, New ArrayList)
            ' The list mixes types: 1.5 and 2.5 are stored as boxed Double, while 6 and the later
            ' whole numbers are stored as boxed Integer. Code reading the list should convert each
            ' value rather than cast every one to a single type.
            TABLES(label12).item(table_name).add(1.5)
            TABLES(label12).item(table_name).add(2.5)
            TABLES(label12).item(table_name).add(6)

            TABLES(label12).item(table_name).add(10)
            TABLES(label12).item(table_name).add(16)
            TABLES(label12).item(table_name).add(25)
            TABLES(label12).item(table_name).add(35)
            TABLES(label12).item(table_name).add(50)
            TABLES(label12).item(table_name).add(70)
            TABLES(label12).item(table_name).add(95)
            TABLES(label12).item(table_name).add(120)
            TABLES(label12).item(table_name).add(190)
            ' Twelve calls follow, one for each of the twelve list entries just added. Their
            ' arguments rise from 23 to 475 as the entries rise from 1.5 to 190, so keep the count
            ' and order matched if the list changes.
            Il_value = 0
            AddIt(TABLES, label12, label13, table_name, Il_value, 23)
            AddIt(TABLES, label12, label13, table_name, Il_value, 32)
            AddIt(TABLES, label12, label13, table_name, Il_value, 54)
            AddIt(TABLES, label12, label13, table_name, Il_value, 75)
            AddIt(TABLES, label12, label13, table_name, Il_value, 100)
            AddIt(TABLES, label12, label13, table_name, Il_value, 127)
            AddIt(TABLES, label12, label13, table_name, Il_value, 157)
            AddIt(TABLES, label12, label13, table_name, Il_value, 192)
            AddIt(TABLES, label12, label13, table_name, Il_value, 246)
            AddIt(TABLES, label12, label13, table_name, Il_value, 298)
            AddIt(TABLES, label12, label13, table_name, Il_value, 346)
            AddIt(TABLES, label12, label13, table_name, Il_value, 475)
            ' Twelve falling values follow, from 16.96 down to 0.16, again one per list entry. The
            ' last argument is 2 here and in "24/1/1", while the "/2/3" entries pass Math.Sqrt(3),
            ' about 1.732, with the same sequence of values.
            Il_value = 0

            AddVdOther(TABLES, label12, label13, table_name, Il_value, 16.96, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 10.18, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 4.21, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 2.44, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 1.54, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.99, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.71, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.49, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.35, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.26, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.21, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.16, 0, 2)



            ' Uses the same twelve list entries and the same AddIt numbers as "1/1/1"; only the
            ' final AddVdOther argument differs.
            table_name = "1/2/3"
            TABLES(label12).add(table_name, New ArrayList)
            TABLES(label12).item(table_name).add(1.5)
            TABLES(label12).item(table_name).add(2.5)
            TABLES(label12).item(table_name).add(6)

            TABLES(label12).item(table_name).add(10)
            TABLES(label12).item(table_name).add(16)
            TABLES(label12).item(table_name).add(25)
            TABLES(label12).item(table_name).add(35)
            TABLES(label12).item(table_name).add(50)
            TABLES(label12).item(table_name).add(70)
            TABLES(label12).item(table_name).add(95)
            TABLES(label12).item(table_name).add(120)
            TABLES(label12).item(table_name).add(190)
            Il_value = 0
            AddIt(TABLES, label12, label13, table_name, Il_value, 23)
            AddIt(TABLES, label12, label13, table_name, Il_value, 32)
            AddIt(TABLES, label12, label13, table_name, Il_value, 54)
            AddIt(TABLES, label12, label13, table_name, Il_value, 75)
            AddIt(TABLES, label12, label13, table_name, Il_value, 100)
            AddIt(TABLES, label12, label13, table_name, Il_value, 127)
            AddIt(TABLES, label12, label13, table_name, Il_value, 157)
            AddIt(TABLES, label12, label13, table_name, Il_value, 192)
            AddIt(TABLES, label12, label13, table_name, Il_value, 246)
            AddIt(TABLES, label12, label13, table_name, Il_value, 298)
            AddIt(TABLES, label12, label13, table_name, Il_value, 346)
            AddIt(TABLES, label12, label13, table_name, Il_value, 475)
            Il_value = 0

            ' Math.Sqrt(3) is evaluated again on each call, and the value passed is the Double
            ' closest to 1.7320508.
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 16.96, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 10.18, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 4.21, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 2.44, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 1.54, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.99, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.71, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.49, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.35, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.26, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.21, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.16, 0, Math.Sqrt(3))

            ' Has eleven entries instead of twelve because the list stops at 120. The AddIt and
            ' AddVdOther runs below therefore have eleven calls each and drop the last values of
            ' the earlier runs, 475 and 0.16.
            table_name = "24/1/1"
            TABLES(label12).add(table_name, New ArrayList)
            TABLES(label12).item(table_name).add(1.5)
            TABLES(label12).item(table_name).add(2.5)
            TABLES(label12).item(table_name).add(6)

            TABLES(label12).item(table_name).add(10)
            TABLES(label12).item(table_name).add(16)
            TABLES(label12).item(table_name).add(25)
            TABLES(label12).item(table_name).add(35)
            TABLES(label12).item(table_name).add(50)
            TABLES(label12).item(table_name).add(70)
            TABLES(label12).item(table_name).add(95)
            TABLES(label12).item(table_name).add(120)

            Il_value = 0
            ' These AddIt values, from 25 to 271, differ from those of the first two entries. For
            ' example, at list entry 120 the value is 271 here against 346 for "1/1/1".
            AddIt(TABLES, label12, label13, table_name, Il_value, 25)
            AddIt(TABLES, label12, label13, table_name, Il_value, 33)
            AddIt(TABLES, label12, label13, table_name, Il_value, 53)
            AddIt(TABLES, label12, label13, table_name, Il_value, 71)
            AddIt(TABLES, label12, label13, table_name, Il_value, 91)
            AddIt(TABLES, label12, label13, table_name, Il_value, 116)
            AddIt(TABLES, label12, label13, table_name, Il_value, 139)
            AddIt(TABLES, label12, label13, table_name, Il_value, 164)
            AddIt(TABLES, label12, label13, table_name, Il_value, 203)
            AddIt(TABLES, label12, label13, table_name, Il_value, 239)
            AddIt(TABLES, label12, label13, table_name, Il_value, 271)
            Il_value = 0
            ' The AddVdOther values are the first eleven of the sequence used above. Apart from
            ' the list length, only the AddIt run sets this entry apart from "1/1/1".
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 16.96, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 10.18, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 4.21, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 2.44, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 1.54, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.99, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.71, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.49, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.35, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.26, 0, 2)
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.21, 0, 2)

            ' Mirrors "24/1/1" in list length and AddVdOther values, but its AddIt values are
            ' lower at every position, for example 223 at 120 against 271.
            table_name = "24/2/3"
            TABLES(label12).add(table_name, New ArrayList)
            TABLES(label12).item(table_name).add(1.5)
            TABLES(label12).item(table_name).add(2.5)
            TABLES(label12).item(table_name).add(6)

            TABLES(label12).item(table_name).add(10)
            TABLES(label12).item(table_name).add(16)
            TABLES(label12).item(table_name).add(25)
            TABLES(label12).item(table_name).add(35)
            TABLES(label12).item(table_name).add(50)
            TABLES(label12).item(table_name).add(70)
            TABLES(label12).item(table_name).add(95)
            TABLES(label12).item(table_name).add(120)

            Il_value = 0
            AddIt(TABLES, label12, label13, table_name, Il_value, 21)
            AddIt(TABLES, label12, label13, table_name, Il_value, 28)
            AddIt(TABLES, label12, label13, table_name, Il_value, 44)
            AddIt(TABLES, label12, label13, table_name, Il_value, 58)
            AddIt(TABLES, label12, label13, table_name, Il_value, 75)
            AddIt(TABLES, label12, label13, table_name, Il_value, 96)
            AddIt(TABLES, label12, label13, table_name, Il_value, 115)
            AddIt(TABLES, label12, label13, table_name, Il_value, 135)
            AddIt(TABLES, label12, label13, table_name, Il_value, 167)
            AddIt(TABLES, label12, label13, table_name, Il_value, 197)
            AddIt(TABLES, label12, label13, table_name, Il_value, 223)
            Il_value = 0
            ' Math.Sqrt(3) is again the last argument, matching "1/2/3" rather than the 2 used by
            ' "24/1/1".
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 16.96, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 10.18, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 4.21, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 2.44, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 1.54, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.99, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.71, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.49, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.35, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.26, 0, Math.Sqrt(3))
            AddVdOther(TABLES, label12, label13, table_name, Il_value, 0.21, 0, Math.Sqrt(3))
            ' The return value carries no information about what was loaded, so callers can ignore
            ' it; any failure surfaces as an exception from Add instead.
            Return 0
    End Function

end module
