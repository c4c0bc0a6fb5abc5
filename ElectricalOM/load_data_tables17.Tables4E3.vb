' Fills a caller-supplied Hashtable with lookup data under three names: 4E3A and 4E3B, each a
' nested Hashtable, and 4E3B_DC, a Dictionary of Double to Double. For each string key in 4E3A,
' the function first stores an ArrayList of sizes. It then feeds, in size order, one rating per
' size through AddIt and two figures per size through AddVd. Each of those calls receives the
' outer table, both table names, the current key and a running position that the function sets to
' 0 before every run. Four keys exist only when CoreRegulation equals BS7671; the other keys and
' the DC table are added under every setting.
Imports ElectricalOMCommon.GlobalData

Partial Module load_data_tables17
    ''' <summary>
    ''' Fills TABLES with the 4E3A and 4E3B tables and the 4E3B_DC resistance table. Keys are
    ''' strings of the form a/b/c, and each key holds its own ArrayList of sizes plus the matching
    ''' ratings and drop figures. TABLES must not already hold 4E3A, 4E3B or 4E3B_DC.
    ''' </summary>
    Friend Function load_17_tables4E3(ByVal TABLES As Hashtable)
        ' The table names are hard-coded and case-sensitive as Hashtable keys. Code reading the
        ' tables must use exactly 4E3A, 4E3B and 4E3B_DC.
        Dim table_name As String = "4E3A"
        ' 4E3B is created empty here and is only passed on to AddIt and AddVd. Whatever it holds
        ' after this function comes from those calls, not from direct adds in this function.
        Dim table_name1 As String = "4E3B"
        ' Hashtable.Add throws ArgumentException if the key is already there. Calling this
        ' function twice on the same TABLES therefore fails here, before anything else is added.
        TABLES.Add(table_name, New Hashtable)
        ' If this Add throws because 4E3B is already present, the 4E3A entry added just above
        ' stays in TABLES, and a later call then fails on 4E3A instead. Nothing added by this
        ' function is removed on failure, so TABLES can be left half filled when any Add further
        ' down throws.
        TABLES.Add(table_name1, New Hashtable)
        ' ind is the running position passed to AddIt and AddVd. It is reset to 0 at the start of
        ' every series.
        Dim ind As Integer = 0
        ' ind1 is reused as the key for each block in turn. Every block must assign it a new value
        ' before calling Add, or the inner Add throws on the repeated key.
        Dim ind1 As String = "1/27/1"

        ' The inner table for each key must exist before its AddIt and AddVd calls. Every key in
        ' this function follows the same order: the size list first, then the ratings, then the
        ' voltage drop pairs.
        TABLES(table_name).add(ind1, New ArrayList)
        ' Each size is an Integer literal stored boxed as Int32 at positions 0 to 12, so 50 sits
        ' at index 0 and 1000 at index 12. ArrayList.IndexOf and Contains compare with
        ' Object.Equals, and a boxed Int32 never equals a boxed Double. Searching this list for
        ' 50.0 therefore returns -1, while searching for 50 returns 0.
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        ' This is the thirteenth and last size, so Count is 13 for this key. Adding or removing a
        ' size here needs a matching rating call and drop call, at the same position, in both runs
        ' below.
        TABLES(table_name).item(ind1).add(1000)
        ' ind is set back to 0 before every run of AddIt or AddVd calls and is passed to each
        ' call. Each run must start from 0 so it lines up with the first size in the list.
        ind = 0
        ' Each AddIt call supplies one rating, in the same order as the size list above: 237 for
        ' 50, 303 for 70, and on up to 1261 for 1000. There are 13 calls for 13 sizes. Inserting
        ' or dropping a call shifts every later value onto the wrong size.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 237)
        ' The second call carries 303, which pairs with 70, the second entry of the size list.
        ' None of the arguments names a size, so the order of the calls is the only thing that
        ' ties a rating to its size.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 303)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 367)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 425)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 488)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 557)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 656)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 755)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 853)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 962)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1082)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1170)
        ' The last rating, 1261, is for 1000. Ratings rise at every step in this run, from 237 to
        ' 1261, and the same holds for every other rating run in this function.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1261)

        ind = 0
        ' AddVd takes two figures per size, in the same order as the sizes. Here 0.99 and 0.21 go
        ' with 50, and 0.092 and 0.155 go with 1000. The count must again match the 13 sizes.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.99, 0.21)
        ' Both figures of a pair are plain Double literals passed by position. Swapping them in
        ' one call puts each figure in the other's place for that size, and nothing in this
        ' function would notice.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.68, 0.2)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.51, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.41, 0.19)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.33, 0.185)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.27, 0.185)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.21, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.17, 0.175)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.165)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.09, 0.16)
        ' The thirteenth pair, 0.092 and 0.155, belongs to 1000. Along this run the second figure
        ' falls or holds level at every step, from 0.21 at 50 down to 0.155 at 1000.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.155)

        ' The next key starts here. From this point on, the AddIt and AddVd calls work on this
        ' key's lists, not the previous one.
        ind1 = "1/28/3"


        ' The sizes are added as Integer and boxed into an ArrayList. The call goes through late
        ' binding on the Object returned by the Hashtable indexer, so a mistyped member name only
        ' fails at run time.
        TABLES(table_name).add(ind1, New ArrayList)
        ' The sizes match 1/27/1 exactly, but this key gets a New ArrayList of its own. Changing
        ' one key's list in place, for example with Remove, therefore leaves every other key's
        ' list untouched.
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)



        ind = 0
        ' Every rating here is below the 1/27/1 rating for the same size, for example 220 against
        ' 237 at 50 and 961 against 1261 at 1000. The gap widens at each step, from 17 at 50 to
        ' 300 at 1000.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 220)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 277)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 333)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 383)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 437)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 496)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 579)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 662)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 717)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 791)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 861)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 904)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 961)

        ind = 0
        ' Against 1/27/1, the second figure is higher at every size, for example 0.25 against 0.21
        ' at 50. The first figure is lower from 50 to 185, equal at 240 and 300, and higher from
        ' 400 up, reaching 0.125 against 0.092 at 1000.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.84, 0.25)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.6, 0.25)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.46, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.38, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.31, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.26, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.21, 0.22)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.17, 0.22)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.16, 0.21)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.2)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.135, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.13, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.17)

        ' The drop figures for this key repeat those of 1/27/1 value for value. Each block holds
        ' its own copy, so changing one leaves the other as it is.
        ind1 = "11/28/1"


        ' A key already present in 4E3A would make this Add throw ArgumentException before any
        ' size is written for it. All keys in this function are distinct strings, so adding a new
        ' block means choosing a key not used above or below.
        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)


        ind = 0
        ' Each rating for 11/28/1 is above the 1/27/1 rating at the same size, from 253 against
        ' 237 at 50 to 1345 against 1261 at 1000. Only the ratings set the two keys apart, because
        ' their drop pairs are identical.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 253)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 322)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 389)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 449)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 516)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 587)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 689)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 792)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 899)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1016)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1146)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1246)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1345)

        ind = 0
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.99, 0.21)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.68, 0.2)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.51, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.41, 0.19)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.33, 0.185)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.27, 0.185)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.21, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.17, 0.175)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.165)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.09, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.155)

        ' This key stands to 1/28/3 as 11/28/1 stands to 1/27/1. The 13 drop pairs below match
        ' 1/28/3 value for value, and only the ratings differ.
        ind1 = "11/29/3"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)

        ind = 0
        ' Each rating is above the 1/28/3 rating for the same size, for example 232 against 220 at
        ' 50 and 1055 against 961 at 1000.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 232)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 293)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 352)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 405)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 462)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 524)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 612)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 700)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 767)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 851)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 935)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 987)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1055)

        ind = 0
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.84, 0.25)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.6, 0.25)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.46, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.38, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.31, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.26, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.21, 0.22)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.17, 0.22)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.16, 0.21)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.2)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.135, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.13, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.17)

        ' The drop figures here are close to those of 21/2/3, 22/2/3, 23/2/3 and 24/2/3, but they
        ' are not the same at every size. Compare them one by one before treating these blocks as
        ' interchangeable.
        ind1 = "11/30/3"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)

        ind = 0
        ' Ratings run from 222 at 50 to 1214 at 1000. Compared with 11/29/3, they are lower from
        ' 50 to 120 and higher from 150 upward, for example 463 against 462 at 150.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 222)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 285)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 346)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 402)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 463)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 529)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 625)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 720)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 815)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 918)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1027)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1119)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1214)

        ind = 0
        ' Only the fourth pair sets this block apart from 21/2/3, 22/2/3, 23/2/3 and 24/2/3. Here
        ' 120 gets 0.35 and 0.17, while those blocks give 0.35 and 0.165. The other twelve pairs
        ' are equal, so an edit applied to those four blocks does not reach this one unless it is
        ' made here as well.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.86, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.59, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.44, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.35, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.23, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.155)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.15)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.15)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.145)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.145)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.086, 0.14)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.08, 0.135)

        ' The ratings in this block rise steadily with size, from 282 at 50 to 1289 at 1000.
        ind1 = "12/25/1"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)


        ind = 0
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 282)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 357)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 436)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 504)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 566)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 643)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 749)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 842)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 929)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1032)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1139)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1204)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1289)

        ind = 0
        ' The second figure here falls from 0.29 at 50 to 0.21 at 1000. The first eight pairs, 50
        ' to 300, reappear unchanged in 23/1/1, which stops at 300.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.98, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.69, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.53, 0.28)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.43, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.36, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.3, 0.26)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.24, 0.26)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.195, 0.25)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.165, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.15, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.14, 0.21)

        ' The drop figures repeat those of 12/25/1, and 21/1/1 carries the same set again. Each
        ' copy is separate, so an edit to one block does not reach the others.
        ind1 = "12/26/1"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)

        ind = 0
        ' Each rating is below the 12/25/1 rating for the same size, from 266 against 282 at 50 to
        ' 1238 against 1289 at 1000. The drop pairs are the same for both keys.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 266)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 337)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 412)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 477)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 539)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 614)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 714)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 805)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 889)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 989)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1092)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1155)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1238)

        ind = 0
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.98, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.69, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.53, 0.28)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.43, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.36, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.3, 0.26)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.24, 0.26)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.195, 0.25)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.165, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.15, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.14, 0.21)

        ' The pair for 50 in this block, 0.84 and 0.33, has the highest second figure at that size
        ' in 4E3A. Only this key and 12/28/3 use it.
        ind1 = "12/27/3"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)


        ind = 0
        ' At 50 this key's rating, 288, is the highest rating in 4E3A for that size. The run ends
        ' at 1110 for 1000.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 288)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 358)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 425)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 485)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 549)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 618)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 715)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 810)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 848)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 923)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 992)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1042)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1110)

        ind = 0
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.84, 0.33)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.62, 0.32)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.49, 0.31)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.41, 0.3)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.34, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.24, 0.28)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.2, 0.27)
        ' This pair repeats the one just above, so 0.2 and 0.27 go with both 300 and 400. It is
        ' the ninth call and has to stay ninth to land on 400.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.2, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.19, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.175, 0.23)
        ' The first figure 0.175 repeats for 630 and 800, while the second figure differs, 0.23
        ' against 0.195.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.175, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.165, 0.18)

        ' The drop figures repeat those of 12/27/3 value for value. Only the ratings differ
        ' between the two keys.
        ind1 = "12/28/3"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)


        ind = 0
        ' Each rating is below the 12/27/3 rating for the same size, from 266 against 288 at 50 to
        ' 1041 against 1110 at 1000.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 266)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 331)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 393)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 449)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 510)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 574)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 666)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 755)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 797)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 871)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 940)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 978)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1041)

        ind = 0
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.84, 0.33)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.62, 0.32)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.49, 0.31)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.41, 0.3)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.34, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.24, 0.28)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.2, 0.27)
        ' As in 12/27/3, the ninth pair repeats the eighth, so 300 and 400 both get 0.2 and 0.27.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.2, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.19, 0.24)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.175, 0.23)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.175, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.165, 0.18)

        ' The keys 21/1/1, 21/2/3, 22/1/1 and 22/2/3 are added only when CoreRegulation is BS7671.
        ' Under any other setting they are absent from 4E3A, and a Hashtable lookup of a missing
        ' key returns Nothing, so code reading them must handle that.
        If CoreRegulation = EnumCoreRegulation.BS7671 Then
            ' The If only decides which keys exist. ind1 and ind are set again for every block, so
            ' the blocks after End If fill the same way whichever branch ran. 4E3A ends with 17
            ' keys under BS7671 and 13 otherwise.
            ind1 = "21/1/1"


            TABLES(table_name).add(ind1, New ArrayList)
            TABLES(table_name).item(ind1).add(50)
            TABLES(table_name).item(ind1).add(70)
            TABLES(table_name).item(ind1).add(95)
            TABLES(table_name).item(ind1).add(120)
            TABLES(table_name).item(ind1).add(150)
            TABLES(table_name).item(ind1).add(185)
            TABLES(table_name).item(ind1).add(240)
            TABLES(table_name).item(ind1).add(300)
            TABLES(table_name).item(ind1).add(400)
            TABLES(table_name).item(ind1).add(500)
            TABLES(table_name).item(ind1).add(630)
            TABLES(table_name).item(ind1).add(800)
            TABLES(table_name).item(ind1).add(1000)

            ind = 0
            ' Each rating is below the 12/25/1 rating for the same size, from 274 against 282 at
            ' 50 to 1115 against 1289 at 1000. The drop pairs below are the same 13 pairs as in
            ' that block.
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 274)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 337)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 403)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 458)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 510)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 574)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 661)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 739)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 820)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 910)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1001)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1055)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 1115)

            ind = 0
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.98, 0.29)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.69, 0.29)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.53, 0.28)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.43, 0.27)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.36, 0.27)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.3, 0.26)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.24, 0.26)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.195, 0.25)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.24)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.165, 0.24)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.15, 0.23)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.23)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.14, 0.21)

            ' The drop figures in this block are also used, as separate copies, by 22/2/3, 23/2/3
            ' and 24/2/3.
            ind1 = "21/2/3"


            TABLES(table_name).add(ind1, New ArrayList)
            TABLES(table_name).item(ind1).add(50)
            TABLES(table_name).item(ind1).add(70)
            TABLES(table_name).item(ind1).add(95)
            TABLES(table_name).item(ind1).add(120)
            TABLES(table_name).item(ind1).add(150)
            TABLES(table_name).item(ind1).add(185)
            TABLES(table_name).item(ind1).add(240)
            TABLES(table_name).item(ind1).add(300)
            TABLES(table_name).item(ind1).add(400)
            TABLES(table_name).item(ind1).add(500)
            TABLES(table_name).item(ind1).add(630)
            TABLES(table_name).item(ind1).add(800)
            TABLES(table_name).item(ind1).add(1000)


            ind = 0
            ' Ratings run from 231 at 50 to 942 at 1000. Against 11/30/3, whose pairs differ only
            ' at 120, this key is higher at 50 (231 against 222) and lower at every larger size.
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 231)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 284)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 340)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 386)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 431)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 485)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 558)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 623)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 691)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 765)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 841)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 888)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 942)

            ind = 0
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.86, 0.18)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.59, 0.17)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.44, 0.17)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.35, 0.165)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.16)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.23, 0.16)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.155)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.15)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.15)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.145)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.145)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.086, 0.14)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.08, 0.135)

            ' This key exists only under BS7671, like 21/1/1.
            ind1 = "22/1/1"


            TABLES(table_name).add(ind1, New ArrayList)
            TABLES(table_name).item(ind1).add(50)
            TABLES(table_name).item(ind1).add(70)
            TABLES(table_name).item(ind1).add(95)
            TABLES(table_name).item(ind1).add(120)
            TABLES(table_name).item(ind1).add(150)
            TABLES(table_name).item(ind1).add(185)
            TABLES(table_name).item(ind1).add(240)
            TABLES(table_name).item(ind1).add(300)
            TABLES(table_name).item(ind1).add(400)
            TABLES(table_name).item(ind1).add(500)
            TABLES(table_name).item(ind1).add(630)
            TABLES(table_name).item(ind1).add(800)
            TABLES(table_name).item(ind1).add(1000)

            ind = 0
            ' Each rating is below the 21/1/1 rating for the same size, from 252 against 274 at 50
            ' to 839 against 1115 at 1000.
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 252)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 305)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 360)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 404)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 439)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 486)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 546)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 597)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 638)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 694)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 752)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 788)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 839)

            ind = 0
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.99, 0.21)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.68, 0.2)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.51, 0.195)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.41, 0.19)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.33, 0.185)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.27, 0.185)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.21, 0.18)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.17, 0.175)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.17)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.17)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.165)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.09, 0.16)
            ' For 1000 this block gives 0.09 and 0.155, where 1/27/1 and 11/28/1 give 0.092 and
            ' 0.155. The twelve pairs before it match those blocks exactly.
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.09, 0.155)

            ' This is the last key inside the If. Its ratings equal those of 21/2/3 at 50, both
            ' 231, and are lower at every other size, ending at 735 against 942 for 1000. Its 13
            ' drop pairs are the same as those of 21/2/3.
            ind1 = "22/2/3"


            TABLES(table_name).add(ind1, New ArrayList)
            TABLES(table_name).item(ind1).add(50)
            TABLES(table_name).item(ind1).add(70)
            TABLES(table_name).item(ind1).add(95)
            TABLES(table_name).item(ind1).add(120)
            TABLES(table_name).item(ind1).add(150)
            TABLES(table_name).item(ind1).add(185)
            TABLES(table_name).item(ind1).add(240)
            TABLES(table_name).item(ind1).add(300)
            TABLES(table_name).item(ind1).add(400)
            TABLES(table_name).item(ind1).add(500)
            TABLES(table_name).item(ind1).add(630)
            TABLES(table_name).item(ind1).add(800)
            TABLES(table_name).item(ind1).add(1000)


            ind = 0
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 231)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 278)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 327)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 366)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 396)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 437)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 489)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 534)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 567)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 615)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 664)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 692)
            Call AddIt(TABLES, table_name, table_name1, ind1, ind, 735)

            ind = 0
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.86, 0.18)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.59, 0.17)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.44, 0.17)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.35, 0.165)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.16)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.23, 0.16)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.155)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.15)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.15)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.145)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.145)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.086, 0.14)
            Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.08, 0.135)

        End If
        ' This block lists only eight sizes, 50 to 300. Its eight ratings and eight drop pairs
        ' stop at 300 to match. A lookup for 400 or above under this key finds no entry in its
        ' lists.
        ind1 = "23/1/1"


        ' Count is 8 for this key, so valid positions run from 0 to 7, with 300 at index 7.
        ' Reading index 8 or beyond from this ArrayList throws ArgumentOutOfRangeException, so
        ' code that assumes Count 13 for every key fails here.
        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)

        ind = 0
        ' Ratings run from 183 at 50 to 502 at 300. There are eight calls, one per listed size, so
        ' the run stops where the size list does.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 183)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 225)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 270)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 306)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 343)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 387)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 448)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 502)

        ind = 0
        ' These eight pairs equal the first eight pairs of 12/25/1 and 21/1/1, covering 50 to 300.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.98, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.69, 0.29)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.53, 0.28)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.43, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.36, 0.27)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.3, 0.26)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.24, 0.26)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.195, 0.25)

        ' This key uses the full 13 sizes, unlike 23/1/1 just above. Each key carries its own size
        ' list, so lists must not be assumed to be the same length across keys.
        ind1 = "23/2/3"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)


        ind = 0
        ' Each rating is below the 23/1/1 rating at every size the two keys share, from 153
        ' against 183 at 50 to 419 against 502 at 300. This key also goes on past 300 up to 842 at
        ' 1000.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 153)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 188)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 226)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 257)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 287)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 324)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 375)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 419)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 504)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 571)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 650)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 743)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 842)

        ind = 0
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.86, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.59, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.44, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.35, 0.165)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.23, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.155)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.15)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.15)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.145)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.145)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.086, 0.14)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.08, 0.135)

        ' Like 23/1/1, this key stops at 300 with eight sizes. The ratings (164 to 446) and drop
        ' pairs are cut to the same eight entries.
        ind1 = "24/1/1"


        TABLES(table_name).add(ind1, New ArrayList)
        ' This key lists the same eight sizes as 23/1/1. Among the keys beginning with 24, only
        ' 24/2/3 has entries for 400 and above.
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)


        ind = 0
        ' Each rating is below the 23/1/1 rating for the same size, from 164 against 183 at 50 to
        ' 446 against 502 at 300.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 164)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 203)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 239)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 271)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 306)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 343)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 395)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 446)

        ind = 0
        ' These eight pairs equal the first eight pairs of 1/27/1, 11/28/1 and 22/1/1, covering 50
        ' to 300.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.99, 0.21)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.68, 0.2)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.51, 0.195)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.41, 0.19)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.33, 0.185)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.27, 0.185)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.21, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.17, 0.175)

        ' Full 13-size list again. The ratings run from 135 at 50 up to 699 at 1000.
        ind1 = "24/2/3"


        TABLES(table_name).add(ind1, New ArrayList)
        TABLES(table_name).item(ind1).add(50)
        TABLES(table_name).item(ind1).add(70)
        TABLES(table_name).item(ind1).add(95)
        TABLES(table_name).item(ind1).add(120)
        TABLES(table_name).item(ind1).add(150)
        TABLES(table_name).item(ind1).add(185)
        TABLES(table_name).item(ind1).add(240)
        TABLES(table_name).item(ind1).add(300)
        TABLES(table_name).item(ind1).add(400)
        TABLES(table_name).item(ind1).add(500)
        TABLES(table_name).item(ind1).add(630)
        TABLES(table_name).item(ind1).add(800)
        TABLES(table_name).item(ind1).add(1000)


        ind = 0
        ' Each rating is below the 23/2/3 rating for the same size, from 135 against 153 at 50 to
        ' 699 against 842 at 1000. The value 135 is the lowest rating at 50 anywhere in 4E3A.
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 135)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 167)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 197)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 223)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 251)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 281)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 324)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 365)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 426)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 481)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 545)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 620)
        Call AddIt(TABLES, table_name, table_name1, ind1, ind, 699)

        ind = 0
        ' These pairs are the same 13 as in 21/2/3, 22/2/3 and 23/2/3. 11/30/3 differs from them
        ' only in the second figure at 120.
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.86, 0.18)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.59, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.44, 0.17)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.35, 0.165)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.29, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.23, 0.16)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.18, 0.155)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.145, 0.15)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.125, 0.15)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.105, 0.145)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.092, 0.145)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.086, 0.14)
        Call AddVd(TABLES, table_name, table_name1, ind1, ind, 0.08, 0.135)

        ' Sizes are keyed as Double. Integer literals such as 50 widen to 50.0, so a lookup with
        ' 50 or 50.0 finds the same entry. The indexer throws KeyNotFoundException for a size that
        ' is not listed, such as 35, and Add throws on a repeated size.
        Dim dc_table As New Dictionary(Of Double, Double)
        ' The DC table is registered before it is filled. This works because a Dictionary is a
        ' reference type, so the entries added below are visible through TABLES. It sits in the
        ' outer TABLES beside 4E3A and 4E3B, not inside either of them.
        TABLES.Add("4E3B_DC", dc_table)
        ' These are the same 13 sizes as the full size lists, 50 to 1000. The resistance falls as
        ' size rises, from 0.98 at 50 to 0.045 at 1000.
        dc_table.Add(50, 0.98)
        ' The DC entries do not depend on CoreRegulation: all 13 are added on every run, whether
        ' 4E3A ended up with 13 keys or 17.
        dc_table.Add(70, 0.67)
        dc_table.Add(95, 0.49)
        dc_table.Add(120, 0.39)
        dc_table.Add(150, 0.31)
        dc_table.Add(185, 0.25)
        dc_table.Add(240, 0.195)
        dc_table.Add(300, 0.155)
        ' Sizes of 400 and above are present here even though 23/1/1 and 24/1/1 stop at 300.
        ' Finding a size in 4E3B_DC therefore does not show that a given 4E3A key lists it.
        dc_table.Add(400, 0.115)
        dc_table.Add(500, 0.093)
        dc_table.Add(630, 0.073)
        dc_table.Add(800, 0.056)
        ' After this Add, Count is 13, and the keys are exactly the sizes of the 13-entry lists in
        ' 4E3A. Each value here is its own literal and is not computed from any 4E3A figure. For
        ' example, 0.98 at 50 equals the first figure at 50 in 12/25/1 but not the 0.99 in 1/27/1.
        dc_table.Add(1000, 0.045)

        ' The function has no declared return type, so it returns Object. It gives 0 on every path
        ' that finishes, and a duplicate key throws before this point is reached.
        Return 0
    End Function

End Module
