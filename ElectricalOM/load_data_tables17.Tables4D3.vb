' Builds one group of cable lookup tables inside a Hashtable supplied by the caller, entirely from
' literal numbers in a single function. For each key it first appends an ArrayList of sizes under
' "4D3A". It then sends one rating per size to AddIt and one two-number entry per size to AddVd,
' passing both table names, the key and the shared index variable on every call. Four of the
' seventeen keys are added only when GlobalData reports the UK regulation. After all keys, a
' Dictionary mapping each size to a single value is stored as "4D3B_DC". Within each key the order
' is fixed: sizes, then ratings, then pairs, with index set to 0 before each run of helper calls.
Imports ElectricalOMCommon

Partial Module load_data_tables17


    ''' <summary>
    ''' Fills TABLES with three entries for this cable list. "4D3A" holds each key's sizes, ratings
    ''' and voltage-drop pairs. "4D3B" is created empty and passed to the helpers. "4D3B_DC" maps
    ''' size to a DC value. Hashtable.Add throws on a key that is already present, so calling this
    ''' twice on the same TABLES fails at the first Add unless those entries are removed first.
    ''' </summary>
    Friend Function load_17_tables4D3(ByVal TABLES As Hashtable) 'Lista cavi in Rame

        ' Every AddIt and AddVd call below gets this same pair of names, so the helpers receive
        ' "4D3A" and "4D3B" for every key; only key and the numbers change from call to call.
        Dim name, nameDCTable As String

        ' The third entry, "4D3B_DC", is written as a literal further down and not built from
        ' nameDCTable, so renaming nameDCTable here does not rename it.
        name = "4D3A"
        ' Nothing in this function writes to "4D3B" directly; any entries it ends up holding come
        ' from the AddIt and AddVd calls that receive this name.
        nameDCTable = "4D3B"

        ' Both tables must exist before the first helper call. TABLES(name) is an Object-typed
        ' Hashtable item, so the .add and .item calls below are bound at run time, and a
        ' misspelled member fails only when it runs.
        TABLES.Add(name, New Hashtable)
        ' If "4D3A" is free but "4D3B" already exists, this second Add throws after the first has
        ' succeeded, which leaves the new "4D3A" table in TABLES; a retry then fails at the first
        ' Add instead.
        TABLES.Add(nameDCTable, New Hashtable)
        ' A reset to 0 comes before every run of helper calls, the first one before any call at
        ' all, so no run reads this starting value; a run placed above that first reset would
        ' depend on it.
        Dim index As Integer = 0
        '1500 vdc---------------------

        Dim key As String = "1/25/1"
        ' Each key gets its own ArrayList of sizes, smallest first. Adding a key that already
        ' exists throws, so every key string in this function must be unique, the UK-only ones
        ' included.
        TABLES(name).add(key, New ArrayList)

        ' Sizes for this key run from 50 to 1000 in 13 steps. The 13 AddIt calls and 13 AddVd
        ' calls below follow the same order, so the nth value belongs to the nth size. Inserting
        ' or dropping a size means editing all three lists at the same position.
        TABLES(name).item(key).add(50)


        ' Steps between sizes are uneven: 20, 25, 25, 30, 35, 55, 60, 100, 100, 130, 170 and 200.
        ' A size's position therefore cannot be worked out from its value; 240 sits at position 6,
        ' counting from 0, only because of the order of these Adds.
        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        ' Sizes from 400 up are the part that the 8-size keys "23/1/1" and "24/1/1" leave out;
        ' those lists end one entry earlier, at 300.
        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        ' ArrayList.Add appends, so 1000 lands at position 12, and the thirteenth rating and
        ' thirteenth pair of this key belong to it.
        TABLES(name).item(key).add(1000)


        ' index is passed to every AddIt and AddVd call and set back to 0 before each run of them.
        ' Keep that reset when adding a new run, since every run is written starting from the
        ' first size of its key.
        index = 0

        ' Worked example: for "1/25/1" the seventh size is 240 and the seventh value here is 525.
        ' In this list the values rise with size, which helps spot one typed in the wrong place.
        AddIt(TABLES, name, nameDCTable, key, index, 193)
        AddIt(TABLES, name, nameDCTable, key, index, 245)
        AddIt(TABLES, name, nameDCTable, key, index, 296)
        AddIt(TABLES, name, nameDCTable, key, index, 342)
        AddIt(TABLES, name, nameDCTable, key, index, 393)

        AddIt(TABLES, name, nameDCTable, key, index, 447)

        ' Rating per unit of size falls as size grows: 193 for 50 is about 3.9, 525 for 240 about
        ' 2.2, and 975 for 1000 just under 1.0, so a value cannot be scaled from one size to
        ' another.
        AddIt(TABLES, name, nameDCTable, key, index, 525)

        AddIt(TABLES, name, nameDCTable, key, index, 594)

        AddIt(TABLES, name, nameDCTable, key, index, 687)

        AddIt(TABLES, name, nameDCTable, key, index, 763)

        AddIt(TABLES, name, nameDCTable, key, index, 843)

        AddIt(TABLES, name, nameDCTable, key, index, 919)

        ' This is the thirteenth AddIt for the key. A fourteenth call here would have no size at
        ' its position in the ArrayList, and dropping one would leave size 1000 without a rating.
        AddIt(TABLES, name, nameDCTable, key, index, 975)

        ' Reset again before the voltage-drop run, which lists its pairs from the first size, like
        ' the rating run above.
        index = 0
        ' Each AddVd call carries two numbers for one size, in the size order above. The first
        ' falls from 0.93 at 50 to 0.091 at 1000, while the second moves much less, from 0.22 to
        ' 0.155. The same 13 pairs appear as separate literals under "11/25/1", "21/1/1" and
        ' "22/1/1", and the first 8 of them open "23/1/1" and "24/1/1". They are copies, so a
        ' correction here must be repeated in each.
        AddVd(TABLES, name, nameDCTable, key, index, 0.93, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.64, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.48, 0.2)
        AddVd(TABLES, name, nameDCTable, key, index, 0.39, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.31, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.26, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.175)
        AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.17)
        AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.165)
        AddVd(TABLES, name, nameDCTable, key, index, 0.095, 0.16)
        ' The first numbers are not one constant divided by size: 0.93 × 50 is 46.5 but 0.091 ×
        ' 1000 is 91, so each entry is its own literal and none can be recomputed from its size.
        AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.155)

        '3000 vdc---------------------

        key = "1/26/3"
        ' Same 13 sizes as "1/25/1", but in a separate list; an edit to one key's sizes never
        ' reaches another key.
        TABLES(name).add(key, New ArrayList)

        ' The whole 13-entry list is typed again for this key; one missing or doubled Add here
        ' would shift every rating and pair of "1/26/3" by one position against its sizes.
        TABLES(name).item(key).add(50)


        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        ' index is one local shared by every key, so without this reset the "1/26/3" ratings would
        ' start from whatever value it held after the last "1/25/1" pair.
        index = 0

        ' Every rating here is below the "1/25/1" rating for the same size, 179 against 193 at 50
        ' and 737 against 975 at 1000, so the gap widens from 14 to 238.
        AddIt(TABLES, name, nameDCTable, key, index, 179)
        AddIt(TABLES, name, nameDCTable, key, index, 225)
        AddIt(TABLES, name, nameDCTable, key, index, 269)
        AddIt(TABLES, name, nameDCTable, key, index, 309)
        AddIt(TABLES, name, nameDCTable, key, index, 352)

        AddIt(TABLES, name, nameDCTable, key, index, 399)

        AddIt(TABLES, name, nameDCTable, key, index, 465)

        AddIt(TABLES, name, nameDCTable, key, index, 515)

        AddIt(TABLES, name, nameDCTable, key, index, 575)

        AddIt(TABLES, name, nameDCTable, key, index, 622)

        AddIt(TABLES, name, nameDCTable, key, index, 669)

        AddIt(TABLES, name, nameDCTable, key, index, 710)

        AddIt(TABLES, name, nameDCTable, key, index, 737)

        index = 0
        ' These pairs are repeated literally under "11/26/3" and "22/2/3", so a correction here
        ' has to be made there as well.
        AddVd(TABLES, name, nameDCTable, key, index, 0.79, 0.26)
        ' Compared with the "1/25/1" pairs, the first numbers here start lower, 0.79 against 0.93,
        ' while the second numbers start higher, 0.26 against 0.22.
        AddVd(TABLES, name, nameDCTable, key, index, 0.57, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.44, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.36, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.3, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.25, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.145, 0.2)
        ' The first numbers level off at the top, 0.145, 0.135, 0.125 and 0.125, so sizes 800 and
        ' 1000 share a first number and differ only in the second, 0.18 against 0.165.
        AddVd(TABLES, name, nameDCTable, key, index, 0.135, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.125, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.125, 0.165)

        ' This key repeats the sizes and voltage-drop pairs of "1/25/1" but has its own ratings,
        ' each one higher; at size 240 it is 550 against 525.
        key = "11/25/1"
        ' "11/25/1" and "1/25/1" are different strings, so both keys sit side by side in "4D3A"
        ' even though their sizes and pairs match; this Add throws only if "11/25/1" itself is
        ' already present.
        TABLES(name).add(key, New ArrayList)
        '1500 vdc---------------------
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        ' Each rating is above its "1/25/1" counterpart, by 12 at 50 (205 against 193) and by 66
        ' at 1000 (1041 against 975).
        AddIt(TABLES, name, nameDCTable, key, index, 205)
        AddIt(TABLES, name, nameDCTable, key, index, 259)
        AddIt(TABLES, name, nameDCTable, key, index, 313)
        AddIt(TABLES, name, nameDCTable, key, index, 360)
        AddIt(TABLES, name, nameDCTable, key, index, 413)
        AddIt(TABLES, name, nameDCTable, key, index, 469)
        AddIt(TABLES, name, nameDCTable, key, index, 550)
        AddIt(TABLES, name, nameDCTable, key, index, 624)
        AddIt(TABLES, name, nameDCTable, key, index, 723)
        AddIt(TABLES, name, nameDCTable, key, index, 805)
        AddIt(TABLES, name, nameDCTable, key, index, 891)
        AddIt(TABLES, name, nameDCTable, key, index, 976)
        AddIt(TABLES, name, nameDCTable, key, index, 1041)

        index = 0
        AddVd(TABLES, name, nameDCTable, key, index, 0.93, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.64, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.48, 0.2)
        AddVd(TABLES, name, nameDCTable, key, index, 0.39, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.31, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.26, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.175)
        AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.17)
        AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.165)
        AddVd(TABLES, name, nameDCTable, key, index, 0.095, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.155)

        '750 vdc---------------------

        key = "11/26/3"
        ' This key takes the sizes and the thirteen pairs of "1/26/3" but has its own ratings,
        ' higher at every size; at 240 it is 492 against 465.
        TABLES(name).add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        AddIt(TABLES, name, nameDCTable, key, index, 189)
        AddIt(TABLES, name, nameDCTable, key, index, 238)
        AddIt(TABLES, name, nameDCTable, key, index, 285)
        AddIt(TABLES, name, nameDCTable, key, index, 327)
        AddIt(TABLES, name, nameDCTable, key, index, 373)
        AddIt(TABLES, name, nameDCTable, key, index, 422)
        AddIt(TABLES, name, nameDCTable, key, index, 492)
        AddIt(TABLES, name, nameDCTable, key, index, 547)
        AddIt(TABLES, name, nameDCTable, key, index, 618)
        AddIt(TABLES, name, nameDCTable, key, index, 673)
        AddIt(TABLES, name, nameDCTable, key, index, 728)
        AddIt(TABLES, name, nameDCTable, key, index, 777)
        ' The last step is short: 777 to 808 adds 31 for the move from 800 to 1000, while 728 to
        ' 777 added 49 for the move from 630 to 800.
        AddIt(TABLES, name, nameDCTable, key, index, 808)

        index = 0
        '11/26/3
        AddVd(TABLES, name, nameDCTable, key, index, 0.79, 0.26)
        AddVd(TABLES, name, nameDCTable, key, index, 0.57, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.44, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.36, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.3, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.25, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.145, 0.2)
        AddVd(TABLES, name, nameDCTable, key, index, 0.135, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.125, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.125, 0.165)


        ' The pairs of this key reappear unchanged under "21/2/3", and the first eight of them
        ' open "23/2/3", so a correction here has to be carried to both.
        key = "11/27/3"
        TABLES(name) _
          .add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        ' Every rating is a little below "1/25/1" at the same size, 181 against 193 at 50 and 501
        ' against 525 at 240.
        AddIt(TABLES, name, nameDCTable, key, index, 181)
        AddIt(TABLES, name, nameDCTable, key, index, 231)
        AddIt(TABLES, name, nameDCTable, key, index, 280)
        AddIt(TABLES, name, nameDCTable, key, index, 324)
        AddIt(TABLES, name, nameDCTable, key, index, 373)
        AddIt(TABLES, name, nameDCTable, key, index, 425)
        AddIt(TABLES, name, nameDCTable, key, index, 501)
        AddIt(TABLES, name, nameDCTable, key, index, 567)
        AddIt(TABLES, name, nameDCTable, key, index, 657)
        AddIt(TABLES, name, nameDCTable, key, index, 731)
        AddIt(TABLES, name, nameDCTable, key, index, 809)
        AddIt(TABLES, name, nameDCTable, key, index, 886)
        AddIt(TABLES, name, nameDCTable, key, index, 945)


        index = 0
        ' The first number falls from 0.8 at 50 to 0.079 at 1000, the smallest first number
        ' anywhere in this function; the second number stays between 0.19 and 0.135.
        AddVd(TABLES, name, nameDCTable, key, index, 0.8, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.56, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.42, 0.175)
        AddVd(TABLES, name, nameDCTable, key, index, 0.33, 0.17)
        AddVd(TABLES, name, nameDCTable, key, index, 0.27, 0.165)
        AddVd(TABLES, name, nameDCTable, key, index, 0.22, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.175, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.155)
        AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.153)
        AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.145)
        AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.145)
        AddVd(TABLES, name, nameDCTable, key, index, 0.082, 0.14)
        AddVd(TABLES, name, nameDCTable, key, index, 0.079, 0.135)


        ' This key and "12/22/1" share the same voltage-drop pairs; only the ratings differ.
        key = "12/21/1"
        ' Second numbers in this key, 0.3 down to 0.19, are above the "1/25/1" second numbers at
        ' every size, for example 0.26 against 0.18 at 240.
        TABLES(name).add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        ' Ratings run from 229 to 1008 and top those of "12/22/1" at every size, by 12 at 50 and
        ' by 41 at 1000 (1008 against 967).
        AddIt(TABLES, name, nameDCTable, key, index, 229)
        AddIt(TABLES, name, nameDCTable, key, index, 287)
        AddIt(TABLES, name, nameDCTable, key, index, 349)
        AddIt(TABLES, name, nameDCTable, key, index, 401)
        AddIt(TABLES, name, nameDCTable, key, index, 449)
        AddIt(TABLES, name, nameDCTable, key, index, 511)
        AddIt(TABLES, name, nameDCTable, key, index, 593)
        AddIt(TABLES, name, nameDCTable, key, index, 668)
        AddIt(TABLES, name, nameDCTable, key, index, 737)
        AddIt(TABLES, name, nameDCTable, key, index, 810)
        AddIt(TABLES, name, nameDCTable, key, index, 893)
        AddIt(TABLES, name, nameDCTable, key, index, 943)
        AddIt(TABLES, name, nameDCTable, key, index, 1008)

        index = 0
        ' Apart from size 50, where 0.92 is just under 0.93, the first numbers here are above
        ' those of "1/25/1", ending at 0.14 for 1000 against 0.091.
        AddVd(TABLES, name, nameDCTable, key, index, 0.92, 0.3)
        AddVd(TABLES, name, nameDCTable, key, index, 0.66, 0.29)
        AddVd(TABLES, name, nameDCTable, key, index, 0.51, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.42, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.34, 0.27)
        AddVd(TABLES, name, nameDCTable, key, index, 0.29, 0.27)
        AddVd(TABLES, name, nameDCTable, key, index, 0.23, 0.26)
        AddVd(TABLES, name, nameDCTable, key, index, 0.19, 0.26)
        AddVd(TABLES, name, nameDCTable, key, index, 0.18, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.15, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.145, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.19)

        ' Same sizes and pairs as "12/21/1", with lower ratings; at size 240 it is 568 against
        ' 593.
        key = "12/22/1"
        TABLES(name).add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        AddIt(TABLES, name, nameDCTable, key, index, 217)
        AddIt(TABLES, name, nameDCTable, key, index, 272)
        AddIt(TABLES, name, nameDCTable, key, index, 332)
        AddIt(TABLES, name, nameDCTable, key, index, 383)
        AddIt(TABLES, name, nameDCTable, key, index, 429)
        AddIt(TABLES, name, nameDCTable, key, index, 489)
        AddIt(TABLES, name, nameDCTable, key, index, 568)
        AddIt(TABLES, name, nameDCTable, key, index, 640)
        AddIt(TABLES, name, nameDCTable, key, index, 707)
        AddIt(TABLES, name, nameDCTable, key, index, 777)
        AddIt(TABLES, name, nameDCTable, key, index, 856)
        AddIt(TABLES, name, nameDCTable, key, index, 905)
        AddIt(TABLES, name, nameDCTable, key, index, 967)

        index = 0
        ' These thirteen AddVd calls must stay identical, pair for pair, to those under "12/21/1";
        ' each pair is typed as its own literal, so editing one run leaves the other unchanged.
        AddVd(TABLES, name, nameDCTable, key, index, 0.92, 0.3)
        AddVd(TABLES, name, nameDCTable, key, index, 0.66, 0.29)
        AddVd(TABLES, name, nameDCTable, key, index, 0.51, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.42, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.34, 0.27)
        AddVd(TABLES, name, nameDCTable, key, index, 0.29, 0.27)
        AddVd(TABLES, name, nameDCTable, key, index, 0.23, 0.26)
        AddVd(TABLES, name, nameDCTable, key, index, 0.19, 0.26)
        AddVd(TABLES, name, nameDCTable, key, index, 0.18, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.15, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.145, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.19)

        ' This key and "12/24/3" share the same voltage-drop pairs; only the ratings differ.
        key = "12/23/3"
        ' Ratings of "12/23/3" start one above "12/21/1", 230 against 229 at 50, fall below it
        ' from 70 on, 286 against 287, and end at 872 against 1008.
        TABLES(name).add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)


        index = 0

        AddIt(TABLES, name, nameDCTable, key, index, 230)
        AddIt(TABLES, name, nameDCTable, key, index, 286)
        AddIt(TABLES, name, nameDCTable, key, index, 338)
        AddIt(TABLES, name, nameDCTable, key, index, 385)
        AddIt(TABLES, name, nameDCTable, key, index, 436)
        AddIt(TABLES, name, nameDCTable, key, index, 490)
        AddIt(TABLES, name, nameDCTable, key, index, 566)
        AddIt(TABLES, name, nameDCTable, key, index, 616)
        AddIt(TABLES, name, nameDCTable, key, index, 674)
        AddIt(TABLES, name, nameDCTable, key, index, 721)
        AddIt(TABLES, name, nameDCTable, key, index, 771)
        AddIt(TABLES, name, nameDCTable, key, index, 824)
        AddIt(TABLES, name, nameDCTable, key, index, 872)

        index = 0
        ' Second numbers here begin at 0.34 and drop to 0.17 at 1000; 0.34 is the highest starting
        ' second number of any pair run in this function.
        AddVd(TABLES, name, nameDCTable, key, index, 0.79, 0.34)
        AddVd(TABLES, name, nameDCTable, key, index, 0.59, 0.32)
        AddVd(TABLES, name, nameDCTable, key, index, 0.47, 0.31)
        AddVd(TABLES, name, nameDCTable, key, index, 0.4, 0.3)
        AddVd(TABLES, name, nameDCTable, key, index, 0.34, 0.3)
        AddVd(TABLES, name, nameDCTable, key, index, 0.29, 0.29)
        AddVd(TABLES, name, nameDCTable, key, index, 0.24, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.21, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.19, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.175, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.17, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.17)

        ' Same sizes and pairs as "12/23/3", with lower ratings; at size 240 it is 528 against
        ' 566.
        key = "12/24/3"
        TABLES(name).add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)


        index = 0

        ' The gap below "12/23/3" grows from 18 at 50 (212 against 230) to 56 at 1000 (816 against
        ' 872).
        AddIt(TABLES, name, nameDCTable, key, index, 212)
        AddIt(TABLES, name, nameDCTable, key, index, 263)
        AddIt(TABLES, name, nameDCTable, key, index, 313)
        AddIt(TABLES, name, nameDCTable, key, index, 357)
        AddIt(TABLES, name, nameDCTable, key, index, 405)
        AddIt(TABLES, name, nameDCTable, key, index, 456)
        AddIt(TABLES, name, nameDCTable, key, index, 528)
        AddIt(TABLES, name, nameDCTable, key, index, 578)
        AddIt(TABLES, name, nameDCTable, key, index, 632)
        AddIt(TABLES, name, nameDCTable, key, index, 676)
        AddIt(TABLES, name, nameDCTable, key, index, 723)
        AddIt(TABLES, name, nameDCTable, key, index, 772)
        AddIt(TABLES, name, nameDCTable, key, index, 816)

        index = 0
        ' This run must match the "12/23/3" run pair for pair; the two are separate literals, so a
        ' change to one has to be typed into the other.
        AddVd(TABLES, name, nameDCTable, key, index, 0.79, 0.34)
        AddVd(TABLES, name, nameDCTable, key, index, 0.59, 0.32)
        AddVd(TABLES, name, nameDCTable, key, index, 0.47, 0.31)
        AddVd(TABLES, name, nameDCTable, key, index, 0.4, 0.3)
        AddVd(TABLES, name, nameDCTable, key, index, 0.34, 0.3)
        AddVd(TABLES, name, nameDCTable, key, index, 0.29, 0.29)
        AddVd(TABLES, name, nameDCTable, key, index, 0.24, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.28)
        AddVd(TABLES, name, nameDCTable, key, index, 0.21, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.19, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.175, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.17, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.17)

        ' The regulation is read once, when this runs. With any setting other than UK, the keys
        ' "21/1/1", "21/2/3", "22/1/1" and "22/2/3" are absent from "4D3A", not present and empty.
        If GlobalData.CoreRegulation = GlobalData.EnumCoreRegulation.UK Then

            ' The pairs for this key are the same as under "1/25/1"; the ratings are its own, 571
            ' at size 240.
            key = "21/1/1"
            ' With UK this block adds four keys, making 17 in "4D3A"; otherwise it holds 13.
            ' Hashtable keeps no insertion order, so code enumerating "4D3A" cannot count on these
            ' keys coming between the "12/" and "23/" keys.
            TABLES(name).add(key, New ArrayList)
            TABLES(name).item(key).add(50)

            TABLES(name).item(key).add(70)

            TABLES(name).item(key).add(95)

            TABLES(name).item(key).add(120)

            TABLES(name).item(key).add(150)

            TABLES(name).item(key).add(185)

            TABLES(name).item(key).add(240)

            TABLES(name).item(key).add(300)

            TABLES(name).item(key).add(400)

            TABLES(name).item(key).add(500)

            TABLES(name).item(key).add(630)

            TABLES(name).item(key).add(800)

            TABLES(name).item(key).add(1000)

            index = 0

            ' These ratings are above "1/25/1" from 50 to 630 (238 against 193, 856 against 843)
            ' but below it at 800 and 1000 (895 against 919, 939 against 975), so neither key's
            ' ratings bound the other's.
            AddIt(TABLES, name, nameDCTable, key, index, 238)
            AddIt(TABLES, name, nameDCTable, key, index, 292)
            AddIt(TABLES, name, nameDCTable, key, index, 349)
            AddIt(TABLES, name, nameDCTable, key, index, 396)
            AddIt(TABLES, name, nameDCTable, key, index, 443)

            AddIt(TABLES, name, nameDCTable, key, index, 497)

            AddIt(TABLES, name, nameDCTable, key, index, 571)

            AddIt(TABLES, name, nameDCTable, key, index, 640)

            AddIt(TABLES, name, nameDCTable, key, index, 708)

            AddIt(TABLES, name, nameDCTable, key, index, 780)

            AddIt(TABLES, name, nameDCTable, key, index, 856)

            AddIt(TABLES, name, nameDCTable, key, index, 895)

            ' Growth flattens at the top: 856, 895 and 939 are steps of 39 and 44, against 74 from
            ' 497 to 571.
            AddIt(TABLES, name, nameDCTable, key, index, 939)

            index = 0

            AddVd(TABLES, name, nameDCTable, key, index, 0.93, 0.22)
            AddVd(TABLES, name, nameDCTable, key, index, 0.64, 0.21)
            AddVd(TABLES, name, nameDCTable, key, index, 0.48, 0.2)
            AddVd(TABLES, name, nameDCTable, key, index, 0.39, 0.195)
            AddVd(TABLES, name, nameDCTable, key, index, 0.31, 0.19)
            AddVd(TABLES, name, nameDCTable, key, index, 0.26, 0.19)
            AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.18)
            AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.18)
            AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.175)
            AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.17)
            AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.165)
            AddVd(TABLES, name, nameDCTable, key, index, 0.095, 0.16)
            AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.155)

            '750v
            key = "21/2/3"
            TABLES(name).add(key, New ArrayList)
            TABLES(name).item(key).add(50)

            TABLES(name).item(key).add(70)

            TABLES(name).item(key).add(95)

            TABLES(name).item(key).add(120)

            TABLES(name).item(key).add(150)

            TABLES(name).item(key).add(185)

            TABLES(name).item(key).add(240)

            TABLES(name).item(key).add(300)

            TABLES(name).item(key).add(400)

            TABLES(name).item(key).add(500)

            TABLES(name).item(key).add(630)

            TABLES(name).item(key).add(800)

            TABLES(name).item(key).add(1000)

            index = 0

            ' Against "11/27/3", which has the same pairs, these ratings are higher up to 150 (376
            ' against 373) and lower from 185 on (423 against 425), ending 797 against 945.
            AddIt(TABLES, name, nameDCTable, key, index, 203)
            AddIt(TABLES, name, nameDCTable, key, index, 248)
            AddIt(TABLES, name, nameDCTable, key, index, 297)
            AddIt(TABLES, name, nameDCTable, key, index, 337)
            AddIt(TABLES, name, nameDCTable, key, index, 376)

            AddIt(TABLES, name, nameDCTable, key, index, 423)

            AddIt(TABLES, name, nameDCTable, key, index, 485)

            AddIt(TABLES, name, nameDCTable, key, index, 542)

            AddIt(TABLES, name, nameDCTable, key, index, 600)

            AddIt(TABLES, name, nameDCTable, key, index, 660)

            AddIt(TABLES, name, nameDCTable, key, index, 721)

            AddIt(TABLES, name, nameDCTable, key, index, 756)

            AddIt(TABLES, name, nameDCTable, key, index, 797)

            index = 0
            AddVd(TABLES, name, nameDCTable, key, index, 0.8, 0.19)
            AddVd(TABLES, name, nameDCTable, key, index, 0.56, 0.18)
            AddVd(TABLES, name, nameDCTable, key, index, 0.42, 0.175)
            AddVd(TABLES, name, nameDCTable, key, index, 0.33, 0.17)
            AddVd(TABLES, name, nameDCTable, key, index, 0.27, 0.165)
            AddVd(TABLES, name, nameDCTable, key, index, 0.22, 0.16)
            AddVd(TABLES, name, nameDCTable, key, index, 0.175, 0.16)
            AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.155)
            AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.153)
            AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.145)
            AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.145)
            AddVd(TABLES, name, nameDCTable, key, index, 0.082, 0.14)
            AddVd(TABLES, name, nameDCTable, key, index, 0.079, 0.135)

            ' Same pairs as "21/1/1" but lower ratings, 463 against 571 at size 240.
            key = "22/1/1"
            TABLES(name).add(key, New ArrayList)
            TABLES(name).item(key).add(50)

            TABLES(name).item(key).add(70)

            TABLES(name).item(key).add(95)

            TABLES(name).item(key).add(120)

            TABLES(name).item(key).add(150)

            TABLES(name).item(key).add(185)

            TABLES(name).item(key).add(240)

            TABLES(name).item(key).add(300)

            TABLES(name).item(key).add(400)

            TABLES(name).item(key).add(500)

            TABLES(name).item(key).add(630)

            TABLES(name).item(key).add(800)

            TABLES(name).item(key).add(1000)

            index = 0

            ' Each rating is below "21/1/1" at the same size, the gap growing from 22 at 50 (216
            ' against 238) to 236 at 1000 (703 against 939).
            AddIt(TABLES, name, nameDCTable, key, index, 216)
            AddIt(TABLES, name, nameDCTable, key, index, 262)
            AddIt(TABLES, name, nameDCTable, key, index, 308)
            AddIt(TABLES, name, nameDCTable, key, index, 341)
            AddIt(TABLES, name, nameDCTable, key, index, 375)

            AddIt(TABLES, name, nameDCTable, key, index, 414)

            AddIt(TABLES, name, nameDCTable, key, index, 463)

            AddIt(TABLES, name, nameDCTable, key, index, 509)

            AddIt(TABLES, name, nameDCTable, key, index, 545)

            AddIt(TABLES, name, nameDCTable, key, index, 585)

            AddIt(TABLES, name, nameDCTable, key, index, 632)

            AddIt(TABLES, name, nameDCTable, key, index, 662)

            AddIt(TABLES, name, nameDCTable, key, index, 703)


            index = 0

            AddVd(TABLES, name, nameDCTable, key, index, 0.93, 0.22)
            AddVd(TABLES, name, nameDCTable, key, index, 0.64, 0.21)
            AddVd(TABLES, name, nameDCTable, key, index, 0.48, 0.2)
            AddVd(TABLES, name, nameDCTable, key, index, 0.39, 0.195)
            AddVd(TABLES, name, nameDCTable, key, index, 0.31, 0.19)
            AddVd(TABLES, name, nameDCTable, key, index, 0.26, 0.19)
            AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.18)
            AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.18)
            AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.175)
            AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.17)
            AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.165)
            AddVd(TABLES, name, nameDCTable, key, index, 0.095, 0.16)
            AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.155)

            '750 vdc---------------------

            key = "22/2/3"
            ' This last UK-only key uses the "1/26/3" pairs. Its ratings, 199 to 621, are below
            ' those of "21/2/3" at every size, 419 against 485 at 240.
            TABLES(name).add(key, New ArrayList)
            TABLES(name).item(key).add(50)

            TABLES(name).item(key).add(70)

            TABLES(name).item(key).add(95)

            TABLES(name).item(key).add(120)

            TABLES(name).item(key).add(150)

            TABLES(name).item(key).add(185)

            TABLES(name).item(key).add(240)

            TABLES(name).item(key).add(300)

            TABLES(name).item(key).add(400)

            TABLES(name).item(key).add(500)

            TABLES(name).item(key).add(630)

            TABLES(name).item(key).add(800)

            TABLES(name).item(key).add(1000)

            index = 0

            AddIt(TABLES, name, nameDCTable, key, index, 199)
            AddIt(TABLES, name, nameDCTable, key, index, 241)
            AddIt(TABLES, name, nameDCTable, key, index, 282)
            AddIt(TABLES, name, nameDCTable, key, index, 311)
            AddIt(TABLES, name, nameDCTable, key, index, 342)

            AddIt(TABLES, name, nameDCTable, key, index, 375)

            AddIt(TABLES, name, nameDCTable, key, index, 419)

            AddIt(TABLES, name, nameDCTable, key, index, 459)

            AddIt(TABLES, name, nameDCTable, key, index, 489)

            AddIt(TABLES, name, nameDCTable, key, index, 523)

            AddIt(TABLES, name, nameDCTable, key, index, 563)

            AddIt(TABLES, name, nameDCTable, key, index, 587)

            AddIt(TABLES, name, nameDCTable, key, index, 621)
            ' This reset follows the last AddIt with no blank line between, yet it is as necessary
            ' as the others, since the pair run must begin at the first size.
            index = 0
            AddVd(TABLES, name, nameDCTable, key, index, 0.79, 0.26)
            AddVd(TABLES, name, nameDCTable, key, index, 0.57, 0.25)
            AddVd(TABLES, name, nameDCTable, key, index, 0.44, 0.25)
            AddVd(TABLES, name, nameDCTable, key, index, 0.36, 0.24)
            AddVd(TABLES, name, nameDCTable, key, index, 0.3, 0.24)
            AddVd(TABLES, name, nameDCTable, key, index, 0.25, 0.23)
            AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.23)
            AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.22)
            AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.21)
            AddVd(TABLES, name, nameDCTable, key, index, 0.145, 0.2)
            AddVd(TABLES, name, nameDCTable, key, index, 0.135, 0.195)
            AddVd(TABLES, name, nameDCTable, key, index, 0.125, 0.18)
            AddVd(TABLES, name, nameDCTable, key, index, 0.125, 0.165)


        End If

        ' Unlike most keys, this one lists only 8 sizes, 50 to 300, with 8 ratings and 8 pairs to
        ' match, so it has no entry above 300. Any size added here needs a rating and a pair added
        ' at the same position.
        key = "23/1/1"
        TABLES(name) _
          .add(key, New ArrayList)
        ' This is back outside the If, so "23/1/1" and the three keys after it are added under any
        ' regulation setting.
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        index = 0

        ' Eight ratings for eight sizes, from 156 at 50 up to 427 at 300, with 382 at 240.
        AddIt(TABLES, name, nameDCTable, key, index, 156)
        AddIt(TABLES, name, nameDCTable, key, index, 192)
        AddIt(TABLES, name, nameDCTable, key, index, 230)
        AddIt(TABLES, name, nameDCTable, key, index, 261)
        AddIt(TABLES, name, nameDCTable, key, index, 293)

        AddIt(TABLES, name, nameDCTable, key, index, 331)

        AddIt(TABLES, name, nameDCTable, key, index, 382)

        AddIt(TABLES, name, nameDCTable, key, index, 427)
        index = 0

        ' These are the first eight pairs of "1/25/1"; the pairs for 400 to 1000 are left out
        ' because the size list stops at 300.
        AddVd(TABLES, name, nameDCTable, key, index, 0.93, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.64, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.48, 0.2)
        AddVd(TABLES, name, nameDCTable, key, index, 0.39, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.31, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.26, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.18)
        '750 vdc---------------------

        key = "23/2/3"
        TABLES(name).add(key, New ArrayList)
        ' The full 13 sizes are typed again here after the 8 of "23/1/1"; nothing is carried over
        ' from the key before.
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        ' Ratings climb from 130 to 754, with 320 at 240. Above 300 the steps widen: 359 to 447
        ' adds 88 for 300 to 400, and 664 to 754 adds 90 for 800 to 1000.
        AddIt(TABLES, name, nameDCTable, key, index, 130)
        AddIt(TABLES, name, nameDCTable, key, index, 162)
        AddIt(TABLES, name, nameDCTable, key, index, 193)
        AddIt(TABLES, name, nameDCTable, key, index, 220)
        AddIt(TABLES, name, nameDCTable, key, index, 246)

        AddIt(TABLES, name, nameDCTable, key, index, 278)

        AddIt(TABLES, name, nameDCTable, key, index, 320)

        AddIt(TABLES, name, nameDCTable, key, index, 359)

        AddIt(TABLES, name, nameDCTable, key, index, 447)

        AddIt(TABLES, name, nameDCTable, key, index, 508)

        AddIt(TABLES, name, nameDCTable, key, index, 579)

        AddIt(TABLES, name, nameDCTable, key, index, 664)

        AddIt(TABLES, name, nameDCTable, key, index, 754)

        index = 0
        ' The first eight pairs match "11/27/3" and the last five match the last five of "1/25/1".
        ' Edits to either of those runs have to be repeated in the matching part here.
        AddVd(TABLES, name, nameDCTable, key, index, 0.8, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.56, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.42, 0.175)
        AddVd(TABLES, name, nameDCTable, key, index, 0.33, 0.17)
        AddVd(TABLES, name, nameDCTable, key, index, 0.27, 0.165)
        AddVd(TABLES, name, nameDCTable, key, index, 0.22, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.175, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.155)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.175)
        AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.17)
        AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.165)
        AddVd(TABLES, name, nameDCTable, key, index, 0.095, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.155)


        ' Like "23/1/1", this key stops at size 300, with 8 ratings and 8 pairs.
        key = "24/1/1"
        TABLES(name) _
          .add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        index = 0

        ' Each rating is below "23/1/1" at the same size: 140 against 156 at 50, 336 against 382
        ' at 240 and 379 against 427 at 300.
        AddIt(TABLES, name, nameDCTable, key, index, 140)
        AddIt(TABLES, name, nameDCTable, key, index, 173)
        AddIt(TABLES, name, nameDCTable, key, index, 204)
        AddIt(TABLES, name, nameDCTable, key, index, 231)
        AddIt(TABLES, name, nameDCTable, key, index, 261)
        AddIt(TABLES, name, nameDCTable, key, index, 292)
        AddIt(TABLES, name, nameDCTable, key, index, 336)
        AddIt(TABLES, name, nameDCTable, key, index, 379)

        index = 0

        ' These are the same eight pairs as under "23/1/1", which are the first eight of "1/25/1".
        AddVd(TABLES, name, nameDCTable, key, index, 0.93, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.64, 0.21)
        AddVd(TABLES, name, nameDCTable, key, index, 0.48, 0.2)
        AddVd(TABLES, name, nameDCTable, key, index, 0.39, 0.195)
        AddVd(TABLES, name, nameDCTable, key, index, 0.31, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.26, 0.19)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.18)
        AddVd(TABLES, name, nameDCTable, key, index, 0.16, 0.18)


        '750 vdc---------------------

        key = "24/2/3"
        ' This key lists all 13 sizes, unlike "24/1/1" just above, so the rating and pair runs
        ' below each need 13 entries.
        TABLES(name) _
          .add(key, New ArrayList)
        TABLES(name).item(key).add(50)

        TABLES(name).item(key).add(70)

        TABLES(name).item(key).add(95)

        TABLES(name).item(key).add(120)

        TABLES(name).item(key).add(150)

        TABLES(name).item(key).add(185)

        TABLES(name).item(key).add(240)

        TABLES(name).item(key).add(300)

        TABLES(name).item(key).add(400)

        TABLES(name).item(key).add(500)

        TABLES(name).item(key).add(630)

        TABLES(name).item(key).add(800)

        TABLES(name).item(key).add(1000)

        index = 0

        ' The first and last ratings, 116 at 50 and 606 at 1000, are the lowest at those sizes in
        ' this function. Every rating here is below "23/2/3", for example 280 against 320 at 240.
        AddIt(TABLES, name, nameDCTable, key, index, 116)
        AddIt(TABLES, name, nameDCTable, key, index, 143)
        AddIt(TABLES, name, nameDCTable, key, index, 169)
        AddIt(TABLES, name, nameDCTable, key, index, 192)
        AddIt(TABLES, name, nameDCTable, key, index, 217)
        AddIt(TABLES, name, nameDCTable, key, index, 243)
        AddIt(TABLES, name, nameDCTable, key, index, 280)
        AddIt(TABLES, name, nameDCTable, key, index, 316)
        AddIt(TABLES, name, nameDCTable, key, index, 369)
        AddIt(TABLES, name, nameDCTable, key, index, 416)
        AddIt(TABLES, name, nameDCTable, key, index, 472)
        AddIt(TABLES, name, nameDCTable, key, index, 537)
        AddIt(TABLES, name, nameDCTable, key, index, 606)

        index = 0
        ' The first eight pairs are those of "1/26/3" and the last five are the last five of
        ' "1/25/1", so a correction to either source needs repeating in the matching part here.
        AddVd(TABLES, name, nameDCTable, key, index, 0.79, 0.26)
        AddVd(TABLES, name, nameDCTable, key, index, 0.57, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.44, 0.25)
        AddVd(TABLES, name, nameDCTable, key, index, 0.36, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.3, 0.24)
        AddVd(TABLES, name, nameDCTable, key, index, 0.25, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.2, 0.23)
        AddVd(TABLES, name, nameDCTable, key, index, 0.165, 0.22)
        AddVd(TABLES, name, nameDCTable, key, index, 0.14, 0.175)
        AddVd(TABLES, name, nameDCTable, key, index, 0.12, 0.17)
        AddVd(TABLES, name, nameDCTable, key, index, 0.105, 0.165)
        AddVd(TABLES, name, nameDCTable, key, index, 0.095, 0.16)
        AddVd(TABLES, name, nameDCTable, key, index, 0.091, 0.155)

        ' Create the key value table
        Dim tableDC As New Dictionary(Of Double, Double)
        ' tableDC is stored in TABLES before it is filled. TABLES holds a reference to the same
        ' Dictionary, so the Adds below are seen under "4D3B_DC". It is keyed by size alone, with
        ' no installation key, and is a separate object from the "4D3B" Hashtable.
        TABLES.Add("4D3B_DC", tableDC)

        ' Keys are Double, so an Integer size such as 240 widens to 240.0 and finds 0.18. A size
        ' not listed, such as 35, has no entry, and reading it through the indexer throws
        ' KeyNotFoundException. Add also throws on a repeated size. Values fall as size grows:
        ' 0.93 at 50 down to 0.042 at 1000, about 22 times smaller for 20 times the size.
        tableDC.Add(50, 0.93)
        ' Of the 13 entries, only the one for 50, 0.93, equals the first number of the matching
        ' "1/25/1" pair. At 70 it is 0.63 against 0.64, so this Dictionary holds its own data and
        ' does not follow any AddVd run.
        tableDC.Add(70, 0.63)
        tableDC.Add(95, 0.46)
        tableDC.Add(120, 0.36)
        tableDC.Add(150, 0.29)
        tableDC.Add(185, 0.23)
        ' Value times size stays between 42 and 46.5 across the whole list, for example 0.18 × 240
        ' = 43.2 and 0.086 × 500 = 43, which gives a quick check on a newly typed entry.
        tableDC.Add(240, 0.18)
        ' The 13 keys are exactly the sizes of the 13-size lists above, and the eight sizes of
        ' "23/1/1" and "24/1/1" are all among them.
        tableDC.Add(300, 0.145)
        tableDC.Add(400, 0.105)
        tableDC.Add(500, 0.086)
        tableDC.Add(630, 0.068)
        tableDC.Add(800, 0.053)
        ' Lookups are exact, with no rounding or interpolation, so a size between two entries such
        ' as 250, or one above 1000, finds nothing.
        tableDC.Add(1000, 0.042)

        ' The function declares no return type, so it returns Object. No path here returns
        ' anything but 0, so a failure appears as an exception from one of the Add calls rather
        ' than in the result.
        Return 0
    End Function

End Module
