' Builds lookup tables for four size keys and registers them in a Hashtable supplied by the
' caller. load_tablesSolarCleveland first creates two nested Hashtables under fixed names. For
' each size key it stores a list of fifteen sizes in the first table. It then passes that key to
' AddIt, AddVdOther and AddVd along with a shared counter and one value per size. Within each key
' the order is fixed: the size list, then the AddIt run, then the AddVdOther/AddVd run, each run
' starting from counter zero. Last, a Double-to-Double dictionary of the same fifteen sizes is
' stored under a third name at the top level of the same Hashtable.
Partial Module load_cables_other

    ''' <summary>
    ''' Adds exactly three entries to the caller's Hashtable. Hashtable.Add throws ArgumentException
    ''' on an existing key, so calling this twice on the same Hashtable fails. It also fails if the
    ''' Hashtable already holds any of the three names. With no declared return type the function
    ''' returns Object, and every path returns a boxed 0.
    ''' </summary>
    Friend Function load_tablesSolarCleveland(TABLES As Hashtable)
        Dim tA As String
        Dim tB As String
        Dim size_id As String
        Dim dblvalues As Dictionary(Of Double, Double)
        ' Passed to every helper call and set back to 0 before each run of fifteen calls, so all
        ' runs for all four size keys start from the same value.
        Dim counter As Integer

        tA = "SolarCleveland_A"
        tB = "SolarCleveland_B"


        ' Both tables are created before any size key is filled, because every helper call below
        ' receives both names.
        TABLES.Add(tA, New Hashtable)
        TABLES.Add(tB, New Hashtable)

        counter = 0
        ' First of four size keys. "3/1/1", "11/1/1" and "24/1/1" repeat the same pattern with the
        ' same sizes and Vd values. Only the AddIt values differ between keys.
        size_id = "1/1/1"
        ' TABLES(tA) is typed Object, so .add and .item resolve by late binding and need Option
        ' Strict Off. The list mixes boxed Doubles (1.5, 2.5) with boxed Integers (the whole
        ' numbers), so an Equals comparison against the Double 4.0 does not match the stored
        ' Integer 4.
        TABLES(tA).add(size_id, New ArrayList)
        TABLES(tA).item(size_id).add(1.5)
        TABLES(tA).item(size_id).add(2.5)
        TABLES(tA).item(size_id).add(4)
        TABLES(tA).item(size_id).add(6)
        TABLES(tA).item(size_id).add(10)
        TABLES(tA).item(size_id).add(16)
        TABLES(tA).item(size_id).add(25)
        TABLES(tA).item(size_id).add(35)
        TABLES(tA).item(size_id).add(50)
        TABLES(tA).item(size_id).add(70)
        TABLES(tA).item(size_id).add(95)
        TABLES(tA).item(size_id).add(120)
        TABLES(tA).item(size_id).add(150)
        TABLES(tA).item(size_id).add(185)
        TABLES(tA).item(size_id).add(240)

        ' Fifteen calls, one per size in the list above and in the same order, e.g. the third call
        ' (44) lines up with size 4.
        counter = 0
        AddIt(TABLES, tA, tB, size_id, counter, 24)
        AddIt(TABLES, tA, tB, size_id, counter, 33)
        AddIt(TABLES, tA, tB, size_id, counter, 44)
        AddIt(TABLES, tA, tB, size_id, counter, 57)
        AddIt(TABLES, tA, tB, size_id, counter, 79)
        AddIt(TABLES, tA, tB, size_id, counter, 107)
        AddIt(TABLES, tA, tB, size_id, counter, 142)
        AddIt(TABLES, tA, tB, size_id, counter, 176)
        AddIt(TABLES, tA, tB, size_id, counter, 221)
        AddIt(TABLES, tA, tB, size_id, counter, 278)
        AddIt(TABLES, tA, tB, size_id, counter, 333)
        AddIt(TABLES, tA, tB, size_id, counter, 390)
        AddIt(TABLES, tA, tB, size_id, counter, 453)
        AddIt(TABLES, tA, tB, size_id, counter, 515)
        AddIt(TABLES, tA, tB, size_id, counter, 620)

        ' Also fifteen calls. The first eight, for sizes 1.5 through 35, go through AddVdOther
        ' with the extra arguments 0 and 2. The last seven, for sizes 50 through 240, go through
        ' AddVd with 0. These values are identical for all four size keys.
        counter = 0
        AddVdOther(TABLES, tA, tB, size_id, counter, 17.26, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 10.47, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 6.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 4.32, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 2.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.58, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.01, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 0.72, 0, 2)
        AddVd(TABLES, tA, tB, size_id, counter, 1.002, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.706, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.534, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.418, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.336, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.274, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.208, 0)

        ' Its AddIt values run slightly below those of "1/1/1", e.g. 528 against 620 at size 240.
        ' Reusing a key already added would throw at this Add.
        size_id = "3/1/1"
        TABLES(tA).add(size_id, New ArrayList)
        TABLES(tA).item(size_id).add(1.5)
        TABLES(tA).item(size_id).add(2.5)
        TABLES(tA).item(size_id).add(4)
        TABLES(tA).item(size_id).add(6)
        TABLES(tA).item(size_id).add(10)
        TABLES(tA).item(size_id).add(16)
        TABLES(tA).item(size_id).add(25)
        TABLES(tA).item(size_id).add(35)
        TABLES(tA).item(size_id).add(50)
        TABLES(tA).item(size_id).add(70)
        TABLES(tA).item(size_id).add(95)
        TABLES(tA).item(size_id).add(120)
        TABLES(tA).item(size_id).add(150)
        TABLES(tA).item(size_id).add(185)
        TABLES(tA).item(size_id).add(240)

        counter = 0
        AddIt(TABLES, tA, tB, size_id, counter, 23)
        AddIt(TABLES, tA, tB, size_id, counter, 31)
        AddIt(TABLES, tA, tB, size_id, counter, 42)
        AddIt(TABLES, tA, tB, size_id, counter, 54)
        AddIt(TABLES, tA, tB, size_id, counter, 75)
        AddIt(TABLES, tA, tB, size_id, counter, 100)
        AddIt(TABLES, tA, tB, size_id, counter, 133)
        AddIt(TABLES, tA, tB, size_id, counter, 164)
        AddIt(TABLES, tA, tB, size_id, counter, 198)
        AddIt(TABLES, tA, tB, size_id, counter, 253)
        AddIt(TABLES, tA, tB, size_id, counter, 306)
        AddIt(TABLES, tA, tB, size_id, counter, 354)
        AddIt(TABLES, tA, tB, size_id, counter, 393)
        AddIt(TABLES, tA, tB, size_id, counter, 449)
        AddIt(TABLES, tA, tB, size_id, counter, 528)

        counter = 0
        AddVdOther(TABLES, tA, tB, size_id, counter, 17.26, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 10.47, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 6.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 4.32, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 2.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.58, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.01, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 0.72, 0, 2)
        AddVd(TABLES, tA, tB, size_id, counter, 1.002, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.706, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.534, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.418, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.336, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.274, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.208, 0)

        ' Its AddIt values are exactly the same as those of "1/1/1".
        size_id = "11/1/1"
        TABLES(tA).add(size_id, New ArrayList)
        TABLES(tA).item(size_id).add(1.5)
        TABLES(tA).item(size_id).add(2.5)
        TABLES(tA).item(size_id).add(4)
        TABLES(tA).item(size_id).add(6)
        TABLES(tA).item(size_id).add(10)
        TABLES(tA).item(size_id).add(16)
        TABLES(tA).item(size_id).add(25)
        TABLES(tA).item(size_id).add(35)
        TABLES(tA).item(size_id).add(50)
        TABLES(tA).item(size_id).add(70)
        TABLES(tA).item(size_id).add(95)
        TABLES(tA).item(size_id).add(120)
        TABLES(tA).item(size_id).add(150)
        TABLES(tA).item(size_id).add(185)
        TABLES(tA).item(size_id).add(240)

        counter = 0
        AddIt(TABLES, tA, tB, size_id, counter, 24)
        AddIt(TABLES, tA, tB, size_id, counter, 33)
        AddIt(TABLES, tA, tB, size_id, counter, 44)
        AddIt(TABLES, tA, tB, size_id, counter, 57)
        AddIt(TABLES, tA, tB, size_id, counter, 79)
        AddIt(TABLES, tA, tB, size_id, counter, 107)
        AddIt(TABLES, tA, tB, size_id, counter, 142)
        AddIt(TABLES, tA, tB, size_id, counter, 176)
        AddIt(TABLES, tA, tB, size_id, counter, 221)
        AddIt(TABLES, tA, tB, size_id, counter, 278)
        AddIt(TABLES, tA, tB, size_id, counter, 333)
        AddIt(TABLES, tA, tB, size_id, counter, 390)
        AddIt(TABLES, tA, tB, size_id, counter, 453)
        AddIt(TABLES, tA, tB, size_id, counter, 515)
        AddIt(TABLES, tA, tB, size_id, counter, 620)

        counter = 0
        AddVdOther(TABLES, tA, tB, size_id, counter, 17.26, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 10.47, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 6.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 4.32, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 2.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.58, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.01, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 0.72, 0, 2)
        AddVd(TABLES, tA, tB, size_id, counter, 1.002, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.706, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.534, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.418, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.336, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.274, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.208, 0)

        ' Its AddIt values are the lowest of the four keys at large sizes, e.g. 395 at size 240
        ' against 620 for "1/1/1". At size 1.5 it is the highest, 25 against 24.
        size_id = "24/1/1"
        TABLES(tA).add(size_id, New ArrayList)
        TABLES(tA).item(size_id).add(1.5)
        TABLES(tA).item(size_id).add(2.5)
        TABLES(tA).item(size_id).add(4)
        TABLES(tA).item(size_id).add(6)
        TABLES(tA).item(size_id).add(10)
        TABLES(tA).item(size_id).add(16)
        TABLES(tA).item(size_id).add(25)
        TABLES(tA).item(size_id).add(35)
        TABLES(tA).item(size_id).add(50)
        TABLES(tA).item(size_id).add(70)
        TABLES(tA).item(size_id).add(95)
        TABLES(tA).item(size_id).add(120)
        TABLES(tA).item(size_id).add(150)
        TABLES(tA).item(size_id).add(185)
        TABLES(tA).item(size_id).add(240)

        counter = 0
        AddIt(TABLES, tA, tB, size_id, counter, 25)
        AddIt(TABLES, tA, tB, size_id, counter, 33)
        AddIt(TABLES, tA, tB, size_id, counter, 43)
        AddIt(TABLES, tA, tB, size_id, counter, 53)
        AddIt(TABLES, tA, tB, size_id, counter, 71)
        AddIt(TABLES, tA, tB, size_id, counter, 91)
        AddIt(TABLES, tA, tB, size_id, counter, 116)
        AddIt(TABLES, tA, tB, size_id, counter, 139)
        AddIt(TABLES, tA, tB, size_id, counter, 164)
        AddIt(TABLES, tA, tB, size_id, counter, 203)
        AddIt(TABLES, tA, tB, size_id, counter, 239)
        AddIt(TABLES, tA, tB, size_id, counter, 271)
        AddIt(TABLES, tA, tB, size_id, counter, 306)
        AddIt(TABLES, tA, tB, size_id, counter, 343)
        AddIt(TABLES, tA, tB, size_id, counter, 395)

        counter = 0
        AddVdOther(TABLES, tA, tB, size_id, counter, 17.26, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 10.47, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 6.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 4.32, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 2.49, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.58, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 1.01, 0, 2)
        AddVdOther(TABLES, tA, tB, size_id, counter, 0.72, 0, 2)
        AddVd(TABLES, tA, tB, size_id, counter, 1.002, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.706, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.534, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.418, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.336, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.274, 0)
        AddVd(TABLES, tA, tB, size_id, counter, 0.208, 0)

        ' The dictionary is registered in TABLES before it is filled. TABLES holds a reference to
        ' the same object, so the entries added below are visible through TABLES. It sits at the
        ' top level under its own name, not inside the "SolarCleveland_B" table.
        dblvalues = New Dictionary(Of Double, Double)
        TABLES.Add("SolarCleveland_B_DC", dblvalues)
        ' Keys are Double, and integer literals such as 4 widen to 4.0, so a lookup with 4.0 finds
        ' that entry. For 1.5 through 35 each value is exactly twice the first number passed to
        ' AddVdOther for that size, e.g. 17.26 × 2 = 34.52 and 0.72 × 2 = 1.44. From 50 upward
        ' each value equals the one passed to AddVd, e.g. 1.002 at 50.
        dblvalues.Add(1.5, 34.52)
        dblvalues.Add(2.5, 20.94)
        dblvalues.Add(4, 12.98)
        dblvalues.Add(6, 8.64)
        dblvalues.Add(10, 4.98)
        dblvalues.Add(16, 3.16)
        dblvalues.Add(25, 2.02)
        dblvalues.Add(35, 1.44)
        dblvalues.Add(50, 1.002)
        dblvalues.Add(70, 0.706)
        dblvalues.Add(95, 0.534)
        dblvalues.Add(120, 0.418)
        dblvalues.Add(150, 0.336)
        dblvalues.Add(185, 0.274)
        dblvalues.Add(240, 0.208)

        ' The result carries no information; the tables are delivered through the Hashtable
        ' argument.
        Return 0
    End Function

End Module
