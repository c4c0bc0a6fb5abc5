' Fills a shared Hashtable with lookup data for four keys, each an ordered list of sizes followed
' by matching runs of values. For each key the function adds the size list straight into the
' "NYY_M_A" sub-table, then makes one AddIt call per size and one AddVdOther call per size,
' passing both sub-table names, the key and an index that is reset to 0 before each run. It also
' adds a separate Dictionary under "NYY_M_B_DC", keyed by size. The sub-table and each key's list
' must exist before the helper calls that use that key, so the blocks must keep this order.
Partial Module load_cables_other

    ''' <summary>
    ''' Takes the caller's Hashtable and adds three entries to it: the "NYY_M_A" and "NYY_M_B"
    ''' sub-tables and the "NYY_M_B_DC" dictionary. Hashtable.Add throws ArgumentException on a
    ''' duplicate key, so calling this twice on the same TABLES fails at the first Add. It has no
    ''' declared return type, so it returns Object, and the constant 0 is its only result. The
    ''' chained calls such as TABLES.Item(_table).add are late-bound and need Option Strict Off.
    ''' </summary>
    Friend Function load_tablesNYY_M_J_O(ByVal TABLES As Hashtable)

        '///////////////////////////////////////////////////////////
        Dim _table = "NYY_M_A"
        ' Nothing in this function adds to this sub-table directly. It is created empty and handed
        ' to AddIt and AddVdOther along with the key.
        Dim _tableb = "NYY_M_B"

        Dim key As String

        ' Both sub-tables must be added here, before any key block runs, because every later
        ' TABLES.Item(...) lookup expects them to exist.
        TABLES.Add(_table, New Hashtable)
        TABLES.Add(_tableb, New Hashtable)

        ' The same index variable is shared by every helper call. Each run of calls sets it back
        ' to 0 first, so every run gets the same starting value whatever the previous run left in
        ' it.
        Dim index As Integer

        '///////////////////////////////////////////////////////////

        index = 0
        ' First key, with 16 ascending sizes from 1.5 to 300. Its two helper runs below each make
        ' exactly 16 calls, one per size. If a size is added or removed, both runs need a matching
        ' call added or removed to stay in step.
        key = "1/1/1"
        TABLES.Item(_table).add(key, New ArrayList)
        TABLES.Item(_table).item(key).add(1.5)
        TABLES.Item(_table).item(key).add(2.5)
        TABLES.Item(_table).item(key).add(4)
        TABLES.Item(_table).item(key).add(6)
        TABLES.Item(_table).item(key).add(10)
        TABLES.Item(_table).item(key).add(16)
        TABLES.Item(_table).item(key).add(25)
        TABLES.Item(_table).item(key).add(35)
        TABLES.Item(_table).item(key).add(50)
        TABLES.Item(_table).item(key).add(70)
        TABLES.Item(_table).item(key).add(95)
        TABLES.Item(_table).item(key).add(120)
        TABLES.Item(_table).item(key).add(150)
        TABLES.Item(_table).item(key).add(185)
        TABLES.Item(_table).item(key).add(240)
        TABLES.Item(_table).item(key).add(300)

        ' AddIt is given one value per size in the same ascending order, from 23 for 1.5 up to 572
        ' for 300.
        index = 0
        AddIt(TABLES, _table, _tableb, key, index, 23)
        AddIt(TABLES, _table, _tableb, key, index, 30)
        AddIt(TABLES, _table, _tableb, key, index, 40)
        AddIt(TABLES, _table, _tableb, key, index, 51)
        AddIt(TABLES, _table, _tableb, key, index, 70)
        AddIt(TABLES, _table, _tableb, key, index, 93)
        AddIt(TABLES, _table, _tableb, key, index, 123)
        AddIt(TABLES, _table, _tableb, key, index, 151)
        AddIt(TABLES, _table, _tableb, key, index, 182)
        AddIt(TABLES, _table, _tableb, key, index, 230)
        AddIt(TABLES, _table, _tableb, key, index, 280)
        AddIt(TABLES, _table, _tableb, key, index, 325)
        AddIt(TABLES, _table, _tableb, key, index, 371)
        AddIt(TABLES, _table, _tableb, key, index, 424)
        AddIt(TABLES, _table, _tableb, key, index, 501)
        AddIt(TABLES, _table, _tableb, key, index, 572)

        ' Resets the index again, because the AddIt run above may have changed it.
        index = 0

        ' In every AddVdOther call in this file the third argument is 0. The last argument is 2
        ' for the keys ending in "/1/1" and Math.Sqrt(3) for the keys ending in "/2/3". The first
        ' arguments fall as size rises, from 14.478 for 1.5 to 0.075 for 300.
        AddVdOther(TABLES, _table, _tableb, key, index, 14.478, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 8.866, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 5.516, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 3.685, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 2.19, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 1.376, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.87, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.627, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.464, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.321, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.232, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.184, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.15, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.121, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.093, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.075, 0, 2)

        ' Second key, with 17 sizes. It has the same list as the first key plus 400, so its runs
        ' below each have 17 calls.
        key = "1/2/3"
        TABLES.Item(_table).add(key, New ArrayList)
        TABLES.Item(_table).item(key).add(1.5)
        TABLES.Item(_table).item(key).add(2.5)
        TABLES.Item(_table).item(key).add(4)
        TABLES.Item(_table).item(key).add(6)
        TABLES.Item(_table).item(key).add(10)
        TABLES.Item(_table).item(key).add(16)
        TABLES.Item(_table).item(key).add(25)
        TABLES.Item(_table).item(key).add(35)
        TABLES.Item(_table).item(key).add(50)
        TABLES.Item(_table).item(key).add(70)
        TABLES.Item(_table).item(key).add(95)
        TABLES.Item(_table).item(key).add(120)
        TABLES.Item(_table).item(key).add(150)
        TABLES.Item(_table).item(key).add(185)
        TABLES.Item(_table).item(key).add(240)
        TABLES.Item(_table).item(key).add(300)
        TABLES.Item(_table).item(key).add(400)

        ' These values are lower than the first key's for the same size, for example 19.5 against
        ' 23 at 1.5, and 511 against 572 at 300. The run adds 597 for the extra size 400.
        index = 0
        AddIt(TABLES, _table, _tableb, key, index, 19.5)
        AddIt(TABLES, _table, _tableb, key, index, 25)
        AddIt(TABLES, _table, _tableb, key, index, 34)
        AddIt(TABLES, _table, _tableb, key, index, 43)
        AddIt(TABLES, _table, _tableb, key, index, 59)
        AddIt(TABLES, _table, _tableb, key, index, 79)
        AddIt(TABLES, _table, _tableb, key, index, 106)
        AddIt(TABLES, _table, _tableb, key, index, 129)
        AddIt(TABLES, _table, _tableb, key, index, 157)
        AddIt(TABLES, _table, _tableb, key, index, 199)
        AddIt(TABLES, _table, _tableb, key, index, 246)
        AddIt(TABLES, _table, _tableb, key, index, 285)
        AddIt(TABLES, _table, _tableb, key, index, 326)
        AddIt(TABLES, _table, _tableb, key, index, 374)
        AddIt(TABLES, _table, _tableb, key, index, 445)
        AddIt(TABLES, _table, _tableb, key, index, 511)
        AddIt(TABLES, _table, _tableb, key, index, 597)

        ' Uses the same first-argument values as the first key, plus 0.06 for size 400. The
        ' difference is the last argument, Math.Sqrt(3) (about 1.732) instead of 2.
        index = 0
        AddVdOther(TABLES, _table, _tableb, key, index, 14.478, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 8.866, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 5.516, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 3.685, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 2.19, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 1.376, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.87, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.627, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.464, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.321, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.232, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.184, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.121, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.093, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.075, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.06, 0, Math.Sqrt(3))


        index = 0

        ' Third key, with the same 16 sizes as "1/1/1", and the same AddVdOther run below it. Only
        ' the AddIt values differ, running from 27 for 1.5 to 528 for 300.
        key = "22/1/1"
        TABLES.Item(_table).add(key, New ArrayList)
        TABLES.Item(_table).item(key).add(1.5)
        TABLES.Item(_table).item(key).add(2.5)
        TABLES.Item(_table).item(key).add(4)
        TABLES.Item(_table).item(key).add(6)
        TABLES.Item(_table).item(key).add(10)
        TABLES.Item(_table).item(key).add(16)
        TABLES.Item(_table).item(key).add(25)
        TABLES.Item(_table).item(key).add(35)
        TABLES.Item(_table).item(key).add(50)
        TABLES.Item(_table).item(key).add(70)
        TABLES.Item(_table).item(key).add(95)
        TABLES.Item(_table).item(key).add(120)
        TABLES.Item(_table).item(key).add(150)
        TABLES.Item(_table).item(key).add(185)
        TABLES.Item(_table).item(key).add(240)
        TABLES.Item(_table).item(key).add(300)

        ' The index is set to 0 here and again at the line above the key, so both runs for this
        ' key start from 0.
        index = 0

        AddIt(TABLES, _table, _tableb, key, index, 27)
        AddIt(TABLES, _table, _tableb, key, index, 36)
        AddIt(TABLES, _table, _tableb, key, index, 47)
        AddIt(TABLES, _table, _tableb, key, index, 59)
        AddIt(TABLES, _table, _tableb, key, index, 80)
        AddIt(TABLES, _table, _tableb, key, index, 104)
        AddIt(TABLES, _table, _tableb, key, index, 134)
        AddIt(TABLES, _table, _tableb, key, index, 162)
        AddIt(TABLES, _table, _tableb, key, index, 191)
        AddIt(TABLES, _table, _tableb, key, index, 236)
        AddIt(TABLES, _table, _tableb, key, index, 281)
        AddIt(TABLES, _table, _tableb, key, index, 321)
        AddIt(TABLES, _table, _tableb, key, index, 361)
        AddIt(TABLES, _table, _tableb, key, index, 406)
        AddIt(TABLES, _table, _tableb, key, index, 470)
        AddIt(TABLES, _table, _tableb, key, index, 528)

        ' This run is identical to the one under "1/1/1": the same 16 first arguments and a last
        ' argument of 2.
        index = 0
        AddVdOther(TABLES, _table, _tableb, key, index, 14.478, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 8.866, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 5.516, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 3.685, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 2.19, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 1.376, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.87, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.627, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.464, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.321, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.232, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.184, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.15, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.121, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.093, 0, 2)
        AddVdOther(TABLES, _table, _tableb, key, index, 0.075, 0, 2)

        ' Fourth key, with the same 17 sizes as "1/2/3". Its AddIt values run from 27 for 1.5 to
        ' 613 for 400.
        key = "22/2/3"
        TABLES.Item(_table).add(key, New ArrayList)
        TABLES.Item(_table).item(key).add(1.5)
        TABLES.Item(_table).item(key).add(2.5)
        TABLES.Item(_table).item(key).add(4)
        TABLES.Item(_table).item(key).add(6)
        TABLES.Item(_table).item(key).add(10)
        TABLES.Item(_table).item(key).add(16)
        TABLES.Item(_table).item(key).add(25)
        TABLES.Item(_table).item(key).add(35)
        TABLES.Item(_table).item(key).add(50)
        TABLES.Item(_table).item(key).add(70)
        TABLES.Item(_table).item(key).add(95)
        TABLES.Item(_table).item(key).add(120)
        TABLES.Item(_table).item(key).add(150)
        TABLES.Item(_table).item(key).add(185)
        TABLES.Item(_table).item(key).add(240)
        TABLES.Item(_table).item(key).add(300)
        TABLES.Item(_table).item(key).add(400)

        index = 0

        AddIt(TABLES, _table, _tableb, key, index, 27)
        AddIt(TABLES, _table, _tableb, key, index, 36)
        AddIt(TABLES, _table, _tableb, key, index, 47)
        AddIt(TABLES, _table, _tableb, key, index, 59)
        AddIt(TABLES, _table, _tableb, key, index, 79)
        AddIt(TABLES, _table, _tableb, key, index, 102)
        AddIt(TABLES, _table, _tableb, key, index, 133)
        AddIt(TABLES, _table, _tableb, key, index, 159)
        AddIt(TABLES, _table, _tableb, key, index, 188)
        AddIt(TABLES, _table, _tableb, key, index, 232)
        AddIt(TABLES, _table, _tableb, key, index, 280)
        AddIt(TABLES, _table, _tableb, key, index, 318)
        AddIt(TABLES, _table, _tableb, key, index, 359)
        AddIt(TABLES, _table, _tableb, key, index, 406)
        AddIt(TABLES, _table, _tableb, key, index, 473)
        AddIt(TABLES, _table, _tableb, key, index, 535)
        AddIt(TABLES, _table, _tableb, key, index, 613)

        ' This run is identical to the one under "1/2/3", using Math.Sqrt(3) as the last argument
        ' and ending with 0.06 for size 400.
        index = 0
        AddVdOther(TABLES, _table, _tableb, key, index, 14.478, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 8.866, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 5.516, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 3.685, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 2.19, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 1.376, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.87, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.627, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.464, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.321, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.232, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.184, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.121, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.093, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.075, 0, Math.Sqrt(3))
        AddVdOther(TABLES, _table, _tableb, key, index, 0.06, 0, Math.Sqrt(3))

        ' This dictionary is stored at the top level of TABLES, next to the two sub-tables rather
        ' than inside "NYY_M_B". It covers all 17 sizes up to 400.
        Dim DICTIONARY As Dictionary(Of Double, Double)

        DICTIONARY = New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled. This works because TABLES holds the
        ' same object that the Add calls below go on to fill.
        TABLES.Add("NYY_M_B_DC", DICTIONARY)
        ' Each value here is exactly twice the AddVdOther first argument for the same size. For
        ' example, 14.478 × 2 = 28.956 for 1.5, and 0.06 × 2 = 0.12 for 400. If one of those
        ' arguments changes, this entry must change with it to keep that relation.
        DICTIONARY.Add(1.5, 28.956)
        DICTIONARY.Add(2.5, 17.732)
        DICTIONARY.Add(4, 11.032)
        DICTIONARY.Add(6, 7.37)
        DICTIONARY.Add(10, 4.38)
        DICTIONARY.Add(16, 2.752)
        DICTIONARY.Add(25, 1.74)
        DICTIONARY.Add(35, 1.254)
        DICTIONARY.Add(50, 0.928)
        DICTIONARY.Add(70, 0.642)
        DICTIONARY.Add(95, 0.464)
        DICTIONARY.Add(120, 0.368)
        DICTIONARY.Add(150, 0.3)
        DICTIONARY.Add(185, 0.242)
        DICTIONARY.Add(240, 0.186)
        DICTIONARY.Add(300, 0.15)
        ' Dictionary.Add throws on a repeated key, so each size may appear only once.
        DICTIONARY.Add(400, 0.12)

        ' The result is always 0 and carries no status. Failures show up only as exceptions from
        ' the Add calls.
        Return 0
    End Function
    

End Module
