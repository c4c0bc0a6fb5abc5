' Builds two nested lookup tables inside the caller's Hashtable. Under "NFC32M_A" it stores four
' keys ("1/1/1", "1/2/3", "24/1/1", "24/2/3"), each holding an ArrayList of nine sizes from 25 to
' 240. For each key it then passes nine further values, one at a time, to AddIt and then to
' AddVdOther; every call also gets both table keys, the current sub-key and the counter i.
' "NFC32M_B" is created empty here and, in this file, is reached only through those helpers.
' Within each key the order is fixed: first the size list, then the AddIt run, then the AddVdOther
' run.
Partial Module load_cables_other

    ''' <summary>
    ''' The function has no As clause, so it returns Object, and its only result is the boxed 0 at
    ''' the end; the tables are filled as a side effect. Hashtable.Add throws ArgumentException on
    ''' an existing key, so calling this twice on the same TABLES, or after "NFC32M_A" or "NFC32M_B"
    ''' was already added, fails at the first Add.
    ''' </summary>
    Function load_tablesNFC32_Multicore(ByVal TABLES As Hashtable)

        Dim st_index_a As String = "NFC32M_A"
        Dim st_index_b As String = "NFC32M_B"

        ' Both top-level keys are added before any row is written, because the helper calls below
        ' receive both keys and look the tables up by key.
        TABLES.Add(st_index_a, New Hashtable)
        TABLES.Add(st_index_b, New Hashtable)

        ' i is shared by every helper call and is set back to 0 before each run of nine, so each
        ' run starts from 0 whatever a helper does with it.
        Dim i As Integer = 0
        Dim mem_index As String = "1/1/1"

        ' TABLES.Item returns Object, so .add and .item are resolved by late binding at run time,
        ' which needs Option Strict Off. A mistyped key gives Nothing and then a
        ' NullReferenceException only when the line runs.
        TABLES.Item(st_index_a).add(mem_index, New ArrayList)


        ' The same nine sizes, in ascending order, are written for every key, and each AddIt and
        ' AddVdOther run below supplies exactly nine values, in the same order as this list.
        TABLES.Item(st_index_a).item(mem_index).add(25)
        TABLES.Item(st_index_a).item(mem_index).add(35)
        TABLES.Item(st_index_a).item(mem_index).add(50)
        TABLES.Item(st_index_a).item(mem_index).add(70)
        TABLES.Item(st_index_a).item(mem_index).add(95)
        TABLES.Item(st_index_a).item(mem_index).add(120)
        TABLES.Item(st_index_a).item(mem_index).add(150)
        TABLES.Item(st_index_a).item(mem_index).add(185)
        TABLES.Item(st_index_a).item(mem_index).add(240)

        i = 0
        ' Values rise with position: the first, 108, lines up with size 25 and the last, 470, with
        ' size 240 for "1/1/1"; these values differ per key while the size list stays the same.
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 108)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 135)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 164)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 211)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 257)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 300)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 346)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 397)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 470)

        i = 0
        ' The first numeric values (1.551 falling to 0.16) are identical for all four keys. The
        ' middle argument is 0 in every call, and only the last argument changes: 2 for keys
        ' ending "/1/1", Math.Sqrt(3) (about 1.732) for keys ending "/2/3".
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.551, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.113, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.822, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.568, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.41, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.324, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.264, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.21, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.16, 0, 2)

        '------------------------------------------------------------------------------------------
        mem_index = "1/2/3"
        ' mem_index is reused for the next key, and a new ArrayList is created, so each key owns
        ' its own copy of the nine sizes.
        TABLES.Item(st_index_a).add(mem_index, New ArrayList)

        TABLES.Item(st_index_a).item(mem_index).add(25)
        TABLES.Item(st_index_a).item(mem_index).add(35)
        TABLES.Item(st_index_a).item(mem_index).add(50)
        TABLES.Item(st_index_a).item(mem_index).add(70)
        TABLES.Item(st_index_a).item(mem_index).add(95)
        TABLES.Item(st_index_a).item(mem_index).add(120)
        TABLES.Item(st_index_a).item(mem_index).add(150)
        TABLES.Item(st_index_a).item(mem_index).add(185)
        TABLES.Item(st_index_a).item(mem_index).add(240)

        i = 0
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 97)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 120)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 146)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 187)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 227)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 263)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 304)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 347)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 409)

        i = 0
        ' These calls use the same values as under "1/1/1", but pass Math.Sqrt(3) as the last
        ' argument instead of 2.
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.551, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.113, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.822, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.568, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.41, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.324, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.264, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.16, 0, Math.Sqrt(3))

        '-----------------------------------------------
        mem_index = "24/1/1"
        TABLES.Item(st_index_a).add(mem_index, New ArrayList)

        TABLES.Item(st_index_a).item(mem_index).add(25)
        TABLES.Item(st_index_a).item(mem_index).add(35)
        TABLES.Item(st_index_a).item(mem_index).add(50)
        TABLES.Item(st_index_a).item(mem_index).add(70)
        TABLES.Item(st_index_a).item(mem_index).add(95)
        TABLES.Item(st_index_a).item(mem_index).add(120)
        TABLES.Item(st_index_a).item(mem_index).add(150)
        TABLES.Item(st_index_a).item(mem_index).add(185)
        TABLES.Item(st_index_a).item(mem_index).add(240)

        i = 0
        ' For "24/1/1" every value is lower than at the same position under "1/1/1", for example
        ' 90 against 108 for the first size and 307 against 470 for the last.
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 90)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 108)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 128)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 158)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 186)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 211)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 238)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 267)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 307)

        i = 0
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.551, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.113, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.822, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.568, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.41, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.324, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.264, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.21, 0, 2)
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.16, 0, 2)

        '------------------------------------------------------------------------------------------
        mem_index = "24/2/3"
        TABLES.Item(st_index_a).add(mem_index, New ArrayList)

        TABLES.Item(st_index_a).item(mem_index).add(25)
        TABLES.Item(st_index_a).item(mem_index).add(35)
        TABLES.Item(st_index_a).item(mem_index).add(50)
        TABLES.Item(st_index_a).item(mem_index).add(70)
        TABLES.Item(st_index_a).item(mem_index).add(95)
        TABLES.Item(st_index_a).item(mem_index).add(120)
        TABLES.Item(st_index_a).item(mem_index).add(150)
        TABLES.Item(st_index_a).item(mem_index).add(185)
        TABLES.Item(st_index_a).item(mem_index).add(240)

        i = 0
        ' For "24/2/3" every value is lower than at the same position under "1/2/3", from 75
        ' against 97 at the first position to 253 against 409 at the last.
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 75)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 90)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 106)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 130)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 154)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 174)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 197)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 220)
        AddIt(TABLES, st_index_a, st_index_b, mem_index, i, 253)

        i = 0
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.551, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 1.113, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.822, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.568, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.41, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.324, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.264, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, st_index_a, st_index_b, mem_index, i, 0.16, 0, Math.Sqrt(3))

        ' The result is always 0, so a caller learns of a failure only through an exception thrown
        ' by an Add or by a helper.
        Return 0

    End Function

End Module
