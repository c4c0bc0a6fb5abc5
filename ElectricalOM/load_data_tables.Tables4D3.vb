' Builds two nested lookup tables inside a caller-supplied Hashtable, under the keys "4D3A" and
' "4D3B", and fills them for nine P_NUM keys. For each key, the code first stores a new ArrayList
' of thirteen ascending sizes from 50 to 1000 in the "4D3A" table. It then makes thirteen AddIt
' calls with one integer each and thirteen AddVd calls with a pair of decimals each. Every call
' receives both table ids, the current key and the cov counter. The key's list is always created
' before any AddIt or AddVd call names that key. Because both ids are inserted with Hashtable.Add,
' the routine can fill a given Hashtable only once.
Partial Module load_data_tables

    ''' <summary>
    ''' TABLES must be a Hashtable that does not yet hold "4D3A" or "4D3B", because Hashtable.Add
    ''' throws ArgumentException on an existing key. If only "4D3B" is already present, the first
    ''' Add succeeds and the second throws, which leaves an empty "4D3A" table behind. The function
    ''' has no As clause, so its return type is Object. There is no error handler, so any exception
    ''' from the Add calls or from AddIt and AddVd reaches the caller with the tables partly filled.
    ''' </summary>
    Friend Function load_tables4D3(ByVal TABLES As Hashtable)

        ' The two ids exist only as local string literals, so any code that reads these tables
        ' must use exactly the same strings. A Hashtable created with New Hashtable() compares
        ' string keys case-sensitively, so "4d3a" would not find this table.
        Dim TABLE_ID_INTERPOLATION As String = "4D3A"
        Dim TABLE_ID_VELOCITY As String = "4D3B"

        ' Both nested tables start empty. This function writes directly only into the "4D3A"
        ' table, while the "4D3B" table is reached only by passing its id to AddIt and AddVd.
        TABLES.Add(TABLE_ID_INTERPOLATION, New Hashtable())
        TABLES.Add(TABLE_ID_VELOCITY, New Hashtable())

        ' P_NUM holds the key of the block being built and is reassigned before each of the nine
        ' blocks. Every Add, item, AddIt and AddVd call in a block therefore depends on this one
        ' variable being set first.
        Dim P_NUM As String
        ' cov is set to 0 before each group of thirteen AddIt calls and again before each group of
        ' thirteen AddVd calls. Each group therefore starts from 0, whatever value the previous
        ' group left in it.
        Dim cov As Integer

        '#####################################################################################
        '##################                                                  #################
        '##################                       CAULOBRE                   #################
        '##################                                                  #################
        '#####################################################################################

        cov = 0


        '*****   RAIO 10

        P_NUM = "1/25/1"
        ' TABLES(TABLE_ID_INTERPOLATION) returns Object, so .add and .item are late-bound and
        ' resolve at run time to Hashtable.Add and the Hashtable Item property. This needs Option
        ' Strict Off, and a misspelt member fails only when the line runs. The Add must come
        ' first: item on a missing key returns Nothing, and calling .add on Nothing throws
        ' NullReferenceException. Reusing a P_NUM that is already present makes Hashtable.Add
        ' throw ArgumentException.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        ' The sizes are appended as boxed Integers, and ArrayList keeps insertion order. Index 0
        ' therefore holds 50 and index 12 holds 1000, with 240 at index 6.
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        ' The list for this key now has thirteen entries. The same thirteen-value sequence is
        ' rebuilt as a separate ArrayList for each of the nine keys, so editing one key's list
        ' does not change another's.
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' Each AddIt call passes the root Hashtable, both table ids, the current key, cov and one
        ' integer. This key gets exactly thirteen calls, one for each list entry. For example, the
        ' seventh call passes 525, matching the seventh size, 240. Adding or removing a size
        ' without also adding or removing a call breaks that one-to-one count.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 193)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 245)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 296)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 342)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 393)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 447)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 525)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 594)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 687)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 763)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 843)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 919)
        ' The values for "1/25/1" rise at every step, from 193 for size 50 to 975 for size 1000.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 975)

        '***** VD AC
        cov = 0
        ' Each AddVd call passes the same table ids, key and cov as AddIt, plus two Double values.
        ' Here the first value falls from 0.93 to 0.091 and the second falls from 0.22 to 0.155
        ' across the thirteen calls. The seventh pair, (0.2, 0.18), matches size 240.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.93, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.64, 0.21)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.48, 0.2)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.39, 0.195)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.31, 0.19)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.26, 0.19)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.2, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.16, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.14, 0.175)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.12, 0.17)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.105, 0.165)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.095, 0.16)
        ' This is the thirteenth AddVd call for "1/25/1", so the AddVd calls match the list
        ' entries one for one.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.091, 0.155)

        '*****   RAIO 13

        P_NUM = "1/26/3"
        ' The second key, "1/26/3", gets the same thirteen sizes. The Add before the appends is
        ' required for the same reason as in the first block: item would return Nothing for a key
        ' not yet added.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' The AddIt values for "1/26/3" run from 179 to 737, and each is below the "1/25/1" value
        ' at the same position. For example, at size 240 the value is 465 here against 525 there.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 179)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 225)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 269)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 309)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 352)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 399)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 465)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 515)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 575)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 622)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 669)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 710)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 737)

        '***** VD AC
        cov = 0

        ' The pairs for "1/26/3" start at (0.79, 0.26). The last two calls share the first value
        ' 0.125 and differ only in their second value, 0.18 against 0.165.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.79, 0.26)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.57, 0.25)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.44, 0.25)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.36, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.3, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.25, 0.23)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.2, 0.23)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.165, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.16, 0.21)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.145, 0.2)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.135, 0.195)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.125, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.125, 0.165)


        '#####################################################################################
        '##################                                                  #################
        '##################                                                  #################
        '#####################################################################################

        '*****   RAIO 16

        P_NUM = "11/25/1"
        ' The third key, "11/25/1", gets the same thirteen sizes in its own new ArrayList.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' Each AddIt value for "11/25/1" is above the "1/25/1" value at the same position, such as
        ' 550 against 525 at size 240. The last value here, 1041, is the largest integer passed to
        ' AddIt anywhere in the function.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 205)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 259)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 313)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 360)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 413)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 469)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 550)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 624)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 723)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 805)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 891)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 976)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 1041)

        '***** VD AC
        cov = 0
        ' These thirteen pairs match the "1/25/1" pairs value for value, from (0.93, 0.22) to
        ' (0.091, 0.155). The two keys share their AddVd data but not their AddIt data.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.93, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.64, 0.21)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.48, 0.2)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.39, 0.195)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.31, 0.19)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.26, 0.19)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.2, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.16, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.14, 0.175)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.12, 0.17)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.105, 0.165)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.095, 0.16)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.091, 0.155)


        '*****   RAIO 19

        P_NUM = "11/26/3"
        ' The fourth key, "11/26/3", again gets the thirteen sizes from 50 to 1000 as a separate
        ' list.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' The AddIt values for "11/26/3" run from 189 to 808. The seventh value, 492, matches size
        ' 240.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 189)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 238)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 285)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 327)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 373)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 422)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 492)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 547)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 618)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 673)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 728)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 777)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 808)

        '***** VD AC
        cov = 0

        ' These pairs match the "1/26/3" pairs value for value, including the repeated first value
        ' 0.125 in the last two calls.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.79, 0.26)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.57, 0.25)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.44, 0.25)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.36, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.3, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.25, 0.23)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.2, 0.23)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.165, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.16, 0.21)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.145, 0.2)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.135, 0.195)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.125, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.125, 0.165)

        '#####################################################################################
        '##################                                                  #################
        '##################                                                  #################
        '#####################################################################################

        '*****   RAIO 21

        P_NUM = "11/27/3"
        ' The fifth key, "11/27/3", gets its own thirteen-size list before any call names it.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' The AddIt values for "11/27/3" rise from 181 to 945. At size 500 the value is 731.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 181)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 231)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 280)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 324)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 373)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 425)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 501)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 567)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 657)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 731)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 809)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 886)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 945)

        '***** VD AC
        cov = 0
        ' The pairs for "11/27/3" match no other key's. They end at (0.079, 0.135), which holds
        ' both the smallest first value and the smallest second value passed to AddVd in this
        ' function. One second value, 0.153, carries three decimals.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.8, 0.19)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.56, 0.18)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.42, 0.175)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.33, 0.17)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.27, 0.165)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.22, 0.16)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.175, 0.16)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.14, 0.155)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.12, 0.153)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.105, 0.145)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.091, 0.145)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.082, 0.14)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.079, 0.135)


        '*****   RAIO 21

        P_NUM = "12/21/1"
        ' The sixth key, "12/21/1", gets the same thirteen sizes. Its comment label matches the
        ' one above "11/27/3" and one further down, but the P_NUM strings differ, so no Hashtable
        ' key collides.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' The AddIt values for "12/21/1" run from 229 to 1008. This makes it one of two keys whose
        ' last value exceeds 1000, the other being "11/25/1".
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 229)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 287)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 349)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 401)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 449)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 511)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 593)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 668)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 737)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 810)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 893)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 943)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 1008)

        '***** VD AC
        cov = 0
        ' The pairs for "12/21/1" run from (0.92, 0.3) to (0.14, 0.19). The second value stays at
        ' 0.28, 0.27 or 0.26 for two calls at a time before falling faster at the larger sizes.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.92, 0.3)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.66, 0.29)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.51, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.42, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.34, 0.27)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.29, 0.27)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.23, 0.26)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.19, 0.26)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.18, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.165, 0.23)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.15, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.145, 0.21)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.14, 0.19)

        '#####################################################################################
        '##################                                                  #################
        '##################                                                  #################
        '#####################################################################################

        '*****   RAIO 22

        P_NUM = "12/22/1"
        ' The seventh key, "12/22/1", gets a fresh copy of the thirteen sizes.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' Each AddIt value for "12/22/1" is below the "12/21/1" value at the same position, such
        ' as 568 against 593 at size 240 and 967 against 1008 at size 1000.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 217)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 272)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 332)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 383)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 429)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 489)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 568)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 640)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 707)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 777)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 856)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 905)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 967)

        '***** VD AC
        cov = 0
        ' These pairs match the "12/21/1" pairs value for value, so the two keys share their AddVd
        ' data.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.92, 0.3)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.66, 0.29)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.51, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.42, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.34, 0.27)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.29, 0.27)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.23, 0.26)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.19, 0.26)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.18, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.165, 0.23)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.15, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.145, 0.21)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.14, 0.19)


        '*****   RAIO 21

        P_NUM = "12/23/3"
        ' The eighth key, "12/23/3", gets the same thirteen sizes in its own ArrayList.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' The AddIt values for "12/23/3" rise from 230 to 872. The first value, 230, is the
        ' largest first value of any key in the function.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 230)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 286)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 338)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 385)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 436)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 490)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 566)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 616)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 674)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 721)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 771)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 824)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 872)

        '***** VD AC
        cov = 0
        ' The pairs for "12/23/3" start at (0.79, 0.34). Their second value falls from 0.34 to
        ' 0.17, and 0.34 is the highest second value passed to AddVd in this function.
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.79, 0.34)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.59, 0.32)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.47, 0.31)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.4, 0.3)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.34, 0.3)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.29, 0.29)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.24, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.2, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.21, 0.25)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.19, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.175, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.17, 0.195)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.165, 0.17)

        '#####################################################################################
        '##################                                                  #################
        '##################                                                  #################
        '#####################################################################################

        '*****   RAIO 22

        P_NUM = "12/24/3"
        ' The ninth and last key, "12/24/3", gets the thirteen sizes as its own list.
        TABLES(TABLE_ID_INTERPOLATION).add(P_NUM, New ArrayList)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(50)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(70)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(95)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(120)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(150)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(185)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(240)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(300)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(400)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(500)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(630)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(800)
        TABLES(TABLE_ID_INTERPOLATION).item(P_NUM).add(1000)

        '***** F LF
        cov = 0
        ' Each AddIt value for "12/24/3" is below the "12/23/3" value at the same position, such
        ' as 528 against 566 at size 240 and 816 against 872 at size 1000.
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 212)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 263)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 313)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 357)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 405)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 456)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 528)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 578)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 632)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 676)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 723)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 772)
        AddIt(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 816)

        '***** VD AC
        cov = 0
        ' These pairs match the "12/23/3" pairs value for value, from (0.79, 0.34) to (0.165,
        ' 0.17).
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.79, 0.34)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.59, 0.32)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.47, 0.31)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.4, 0.3)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.34, 0.3)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.29, 0.29)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.24, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.2, 0.28)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.21, 0.25)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.19, 0.24)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.175, 0.22)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.17, 0.195)
        AddVd(TABLES, TABLE_ID_INTERPOLATION, TABLE_ID_VELOCITY, P_NUM, cov, 0.165, 0.17)

        ' The only way out of the function is this Return, which hands back a boxed Integer 0 as
        ' Object. The caller therefore gets the same value on every completed run and learns of a
        ' failure only through an exception.
        Return 0
    End Function

End Module
