' Builds a nested lookup inside a caller-supplied Hashtable under two keys, "PILC/PVC_S_A" and
' "PILC/PVC_S_B", and fills it for six version keys. For each version the function first stores an
' ArrayList of thirteen sizes, 50 to 1000, under the first key's inner table. It then makes a
' series of thirteen AddIt calls with one figure per size, followed by a series of thirteen
' AddVdOther calls with one coefficient per size, both in the same order as the size list. The
' variable index is shared by every call of a version and set back to 0 before each helper series.
' Because Hashtable.Add rejects a key it already holds, the function can fill a given outer table
' only once.
Partial Module load_cables_other
    Friend Function load_tablesPILC_S(ByVal TABLES As Hashtable)
        Dim name1 As String
        Dim name2 As String
        Dim version As String
        ' Both names are passed to every AddIt and AddVdOther call, so those helpers receive the
        ' keys of both inner tables even though only name1's table gets size lists here.
        name1 = "PILC/PVC_S_A"
        name2 = "PILC/PVC_S_B"
        TABLES.Add(name1, New Hashtable)
        ' name2's inner table is created empty; no line in this function adds to it directly.
        TABLES.Add(name2, New Hashtable)
        ' index is handed unchanged to all twenty-six helper calls of a version. It is reset to 0
        ' before each series, so every series starts from the same value whatever the previous one
        ' left in it.
        Dim index As Integer
        index = 0


        ' Version keys have the form "a/b/c". Six are used: the first parts 11, 22 and 21 each
        ' appear once with "/1/1" and once with "/2/3". A key must not repeat within name1's
        ' table, because the Add on the next line would throw.
        version = "11/1/1"
        ' TABLES.Item returns Object, so .add and .item on it are late-bound and resolved only at
        ' run time. This compiles only with Option Strict Off, and a misspelt member name fails
        ' only when the line runs.
        TABLES.Item(name1).add(version, New ArrayList)
        ' The thirteen sizes go in ascending order and are stored as boxed Integers. The identical
        ' list is repeated for every version, so a size added or removed here must be changed in
        ' all six lists.
        TABLES.Item(name1).item(version).add(50)
        TABLES.Item(name1).item(version).add(70)
        TABLES.Item(name1).item(version).add(95)
        TABLES.Item(name1).item(version).add(120)
        TABLES.Item(name1).item(version).add(150)
        TABLES.Item(name1).item(version).add(185)
        TABLES.Item(name1).item(version).add(240)
        TABLES.Item(name1).item(version).add(300)
        TABLES.Item(name1).item(version).add(400)
        TABLES.Item(name1).item(version).add(500)
        TABLES.Item(name1).item(version).add(630)
        TABLES.Item(name1).item(version).add(800)
        TABLES.Item(name1).item(version).add(1000)

        ' Each AddIt call pairs with the size at the same position in the list above, as its
        ' trailing comment shows: 245 goes with 50 and 1520 with 1000. Within every version the
        ' figures rise as the size grows, so a value out of order usually means a call was
        ' inserted or dropped.
        index = 0
        AddIt(TABLES, name1, name2, version, index, 245) ' 50
        AddIt(TABLES, name1, name2, version, index, 305) ' 70
        AddIt(TABLES, name1, name2, version, index, 380) ' 95
        AddIt(TABLES, name1, name2, version, index, 445) ' 120
        AddIt(TABLES, name1, name2, version, index, 510) ' 150
        AddIt(TABLES, name1, name2, version, index, 590) ' 185
        AddIt(TABLES, name1, name2, version, index, 720) ' 240
        AddIt(TABLES, name1, name2, version, index, 820) ' 300
        AddIt(TABLES, name1, name2, version, index, 950) ' 400
        AddIt(TABLES, name1, name2, version, index, 1070) ' 500
        AddIt(TABLES, name1, name2, version, index, 1220) ' 630
        AddIt(TABLES, name1, name2, version, index, 1370) ' 800
        AddIt(TABLES, name1, name2, version, index, 1520) ' 1000

        ' The thirteen AddVdOther calls follow the same size order. Their first figure falls from
        ' 0.822 for size 50 to 0.04 for size 1000 and is identical in all six versions. The second
        ' argument is 0 in every call.
        index = 0
        ' Versions ending "/1/1" pass 2 as the last argument, and versions ending "/2/3" pass
        ' Math.Sqrt(3), about 1.732. Within a given first part, that last argument is the only
        ' difference between the two AddVdOther series.
        AddVdOther(TABLES, name1, name2, version, index, 0.822, 0, 2) 'MODIF1
        'HT 50
        AddVdOther(TABLES, name1, name2, version, index, 0.568, 0, 2)
        'HT 70
        AddVdOther(TABLES, name1, name2, version, index, 0.41, 0, 2)
        'HT 95
        AddVdOther(TABLES, name1, name2, version, index, 0.324, 0, 2)
        'HT 120
        AddVdOther(TABLES, name1, name2, version, index, 0.264, 0, 2)
        'HT 150
        AddVdOther(TABLES, name1, name2, version, index, 0.21, 0, 2)
        'HT 185
        AddVdOther(TABLES, name1, name2, version, index, 0.16, 0, 2)
        'HT 240
        AddVdOther(TABLES, name1, name2, version, index, 0.128, 0, 2)
        'HT 300
        AddVdOther(TABLES, name1, name2, version, index, 0.099, 0, 2)
        'HT 400
        AddVdOther(TABLES, name1, name2, version, index, 0.078, 0, 2)
        'HT 500
        AddVdOther(TABLES, name1, name2, version, index, 0.06, 0, 2)
        'HT 630
        AddVdOther(TABLES, name1, name2, version, index, 0.05, 0, 2)
        'HT 800
        AddVdOther(TABLES, name1, name2, version, index, 0.04, 0, 2)
        'HT 1000

        version = "11/2/3"
        ' The size list for "11/2/3" is the same as for "11/1/1". Only the AddIt figures and the
        ' last AddVdOther argument differ between the two versions.
        TABLES.Item(name1).add(version, New ArrayList)
        TABLES.Item(name1).item(version).add(50)
        TABLES.Item(name1).item(version).add(70)
        TABLES.Item(name1).item(version).add(95)
        TABLES.Item(name1).item(version).add(120)
        TABLES.Item(name1).item(version).add(150)
        TABLES.Item(name1).item(version).add(185)
        TABLES.Item(name1).item(version).add(240)
        TABLES.Item(name1).item(version).add(300)
        TABLES.Item(name1).item(version).add(400)
        TABLES.Item(name1).item(version).add(500)
        TABLES.Item(name1).item(version).add(630)
        TABLES.Item(name1).item(version).add(800)
        TABLES.Item(name1).item(version).add(1000)

        index = 0
        ' The figures for this version are lower than for "11/1/1" at every size. Size 50 takes
        ' 215 against 245, and size 1000 takes 1350 against 1520.
        AddIt(TABLES, name1, name2, version, index, 215) ' 50
        AddIt(TABLES, name1, name2, version, index, 275) ' 70
        AddIt(TABLES, name1, name2, version, index, 335) ' 95
        AddIt(TABLES, name1, name2, version, index, 390) ' 120
        AddIt(TABLES, name1, name2, version, index, 445) ' 150
        AddIt(TABLES, name1, name2, version, index, 520) ' 185
        AddIt(TABLES, name1, name2, version, index, 620) ' 240
        AddIt(TABLES, name1, name2, version, index, 710) ' 300
        AddIt(TABLES, name1, name2, version, index, 820) ' 400
        AddIt(TABLES, name1, name2, version, index, 940) ' 500
        AddIt(TABLES, name1, name2, version, index, 1080) ' 630

        ' The blank line above does not break the pairing. This is still the twelfth call of the
        ' series and goes with size 800.
        AddIt(TABLES, name1, name2, version, index, 1220) ' 800
        AddIt(TABLES, name1, name2, version, index, 1350) ' 1000

        index = 0
        ' Math.Sqrt(3) is evaluated again on each of the thirteen calls. Each call gets the same
        ' Double, so a shared constant would give the same arguments.
        AddVdOther(TABLES, name1, name2, version, index, 0.822, 0, Math.Sqrt(3)) 'MODIF1
        'HT 50
        AddVdOther(TABLES, name1, name2, version, index, 0.568, 0, Math.Sqrt(3))
        'HT 70
        AddVdOther(TABLES, name1, name2, version, index, 0.41, 0, Math.Sqrt(3))
        'HT 95
        AddVdOther(TABLES, name1, name2, version, index, 0.324, 0, Math.Sqrt(3))
        'HT 120
        AddVdOther(TABLES, name1, name2, version, index, 0.264, 0, Math.Sqrt(3))
        'HT 150
        AddVdOther(TABLES, name1, name2, version, index, 0.21, 0, Math.Sqrt(3))
        'HT 185
        AddVdOther(TABLES, name1, name2, version, index, 0.16, 0, Math.Sqrt(3))
        'HT 240
        AddVdOther(TABLES, name1, name2, version, index, 0.128, 0, Math.Sqrt(3))
        'HT 300
        AddVdOther(TABLES, name1, name2, version, index, 0.099, 0, Math.Sqrt(3))
        'HT 400
        AddVdOther(TABLES, name1, name2, version, index, 0.078, 0, Math.Sqrt(3))
        'HT 500
        AddVdOther(TABLES, name1, name2, version, index, 0.06, 0, Math.Sqrt(3))
        'HT 630
        AddVdOther(TABLES, name1, name2, version, index, 0.05, 0, Math.Sqrt(3))
        'HT 800
        AddVdOther(TABLES, name1, name2, version, index, 0.04, 0, Math.Sqrt(3))
        'HT 1000

        index = 0
        version = "22/1/1"
        TABLES.Item(name1).add(version, New ArrayList)
        TABLES.Item(name1).item(version).add(50)
        TABLES.Item(name1).item(version).add(70)
        TABLES.Item(name1).item(version).add(95)
        TABLES.Item(name1).item(version).add(120)
        TABLES.Item(name1).item(version).add(150)
        TABLES.Item(name1).item(version).add(185)
        TABLES.Item(name1).item(version).add(240)
        TABLES.Item(name1).item(version).add(300)
        TABLES.Item(name1).item(version).add(400)
        TABLES.Item(name1).item(version).add(500)
        TABLES.Item(name1).item(version).add(630)
        TABLES.Item(name1).item(version).add(800)
        TABLES.Item(name1).item(version).add(1000)
        index = 0
        ' For "22/1/1" the figures grow more slowly at large sizes. 800 takes 810 and 1000 takes
        ' 860, a step of 50, against 150 for the same step in "11/1/1".
        AddIt(TABLES, name1, name2, version, index, 205) '50
        AddIt(TABLES, name1, name2, version, index, 250) '70
        AddIt(TABLES, name1, name2, version, index, 300) '95
        AddIt(TABLES, name1, name2, version, index, 340) '120
        AddIt(TABLES, name1, name2, version, index, 375) '150
        AddIt(TABLES, name1, name2, version, index, 425) '185
        AddIt(TABLES, name1, name2, version, index, 485) '240
        AddIt(TABLES, name1, name2, version, index, 540) '300
        AddIt(TABLES, name1, name2, version, index, 610) '400
        AddIt(TABLES, name1, name2, version, index, 670) '500
        AddIt(TABLES, name1, name2, version, index, 740) '630
        AddIt(TABLES, name1, name2, version, index, 810) '800
        AddIt(TABLES, name1, name2, version, index, 860) '1000


        index = 0
        ' This series repeats the "11/1/1" coefficients with last argument 2, so all three "/1/1"
        ' versions end with identical AddVdOther calls.
        AddVdOther(TABLES, name1, name2, version, index, 0.822, 0, 2) 'MODIF1
        'HT 50
        AddVdOther(TABLES, name1, name2, version, index, 0.568, 0, 2)
        'HT 70
        AddVdOther(TABLES, name1, name2, version, index, 0.41, 0, 2)
        'HT 95
        AddVdOther(TABLES, name1, name2, version, index, 0.324, 0, 2)
        'HT 120
        AddVdOther(TABLES, name1, name2, version, index, 0.264, 0, 2)
        'HT 150
        AddVdOther(TABLES, name1, name2, version, index, 0.21, 0, 2)
        'HT 185
        AddVdOther(TABLES, name1, name2, version, index, 0.16, 0, 2)
        'HT 240
        AddVdOther(TABLES, name1, name2, version, index, 0.128, 0, 2)
        'HT 300
        AddVdOther(TABLES, name1, name2, version, index, 0.099, 0, 2)
        'HT 400
        AddVdOther(TABLES, name1, name2, version, index, 0.078, 0, 2)
        'HT 500
        AddVdOther(TABLES, name1, name2, version, index, 0.06, 0, 2)
        'HT 630
        AddVdOther(TABLES, name1, name2, version, index, 0.05, 0, 2)
        'HT 800
        AddVdOther(TABLES, name1, name2, version, index, 0.04, 0, 2)
        'HT 1000

        version = "22/2/3"
        TABLES.Item(name1).add(version, New ArrayList)
        TABLES.Item(name1).item(version).add(50)
        TABLES.Item(name1).item(version).add(70)
        TABLES.Item(name1).item(version).add(95)
        TABLES.Item(name1).item(version).add(120)
        TABLES.Item(name1).item(version).add(150)
        TABLES.Item(name1).item(version).add(185)
        TABLES.Item(name1).item(version).add(240)
        TABLES.Item(name1).item(version).add(300)
        TABLES.Item(name1).item(version).add(400)
        TABLES.Item(name1).item(version).add(500)
        TABLES.Item(name1).item(version).add(630)
        TABLES.Item(name1).item(version).add(800)
        TABLES.Item(name1).item(version).add(1000)
        ' For "22/2/3" the figures run from 190 at size 50 to 720 at size 1000. At every size they
        ' are below those of "22/1/1".
        index = 0
        AddIt(TABLES, name1, name2, version, index, 190) ' 50
        AddIt(TABLES, name1, name2, version, index, 230) ' 70
        AddIt(TABLES, name1, name2, version, index, 275) ' 95
        AddIt(TABLES, name1, name2, version, index, 310) ' 120
        AddIt(TABLES, name1, name2, version, index, 345) ' 150
        AddIt(TABLES, name1, name2, version, index, 385) ' 185
        AddIt(TABLES, name1, name2, version, index, 435) ' 240
        AddIt(TABLES, name1, name2, version, index, 485) ' 300
        AddIt(TABLES, name1, name2, version, index, 540) ' 400
        AddIt(TABLES, name1, name2, version, index, 590) ' 500
        AddIt(TABLES, name1, name2, version, index, 640) ' 630
        AddIt(TABLES, name1, name2, version, index, 690) ' 800
        AddIt(TABLES, name1, name2, version, index, 720) ' 1000

        index = 0
        ' This series repeats the "11/2/3" coefficients with Math.Sqrt(3), matching the other
        ' "/2/3" versions.
        AddVdOther(TABLES, name1, name2, version, index, 0.822, 0, Math.Sqrt(3)) 'MODIF1
        'HT 50
        AddVdOther(TABLES, name1, name2, version, index, 0.568, 0, Math.Sqrt(3))
        'HT 70
        AddVdOther(TABLES, name1, name2, version, index, 0.41, 0, Math.Sqrt(3))
        'HT 95
        AddVdOther(TABLES, name1, name2, version, index, 0.324, 0, Math.Sqrt(3))
        'HT 120
        AddVdOther(TABLES, name1, name2, version, index, 0.264, 0, Math.Sqrt(3))
        'HT 150
        AddVdOther(TABLES, name1, name2, version, index, 0.21, 0, Math.Sqrt(3))
        'HT 185
        AddVdOther(TABLES, name1, name2, version, index, 0.16, 0, Math.Sqrt(3))
        'HT 240
        AddVdOther(TABLES, name1, name2, version, index, 0.128, 0, Math.Sqrt(3))
        'HT 300
        AddVdOther(TABLES, name1, name2, version, index, 0.099, 0, Math.Sqrt(3))
        'HT 400
        AddVdOther(TABLES, name1, name2, version, index, 0.078, 0, Math.Sqrt(3))
        'HT 500
        AddVdOther(TABLES, name1, name2, version, index, 0.06, 0, Math.Sqrt(3))
        'HT 630
        AddVdOther(TABLES, name1, name2, version, index, 0.05, 0, Math.Sqrt(3))
        'HT 800
        AddVdOther(TABLES, name1, name2, version, index, 0.04, 0, Math.Sqrt(3))
        'HT 1000

        '-------------------------------------------------------------
        'rame tripolari
        '-------------------------------------------------------------
        index = 0
        ' The "21" versions are added after the "22" ones. A Hashtable does not keep insertion
        ' order, so code that enumerates name1's versions gets them in hash order, not in the
        ' order written here.
        version = "21/1/1"
        TABLES.Item(name1).add(version, New ArrayList)
        TABLES.Item(name1).item(version).add(50)
        TABLES.Item(name1).item(version).add(70)
        TABLES.Item(name1).item(version).add(95)
        TABLES.Item(name1).item(version).add(120)
        TABLES.Item(name1).item(version).add(150)
        TABLES.Item(name1).item(version).add(185)
        TABLES.Item(name1).item(version).add(240)
        TABLES.Item(name1).item(version).add(300)
        TABLES.Item(name1).item(version).add(400)
        TABLES.Item(name1).item(version).add(500)
        TABLES.Item(name1).item(version).add(630)
        TABLES.Item(name1).item(version).add(800)
        TABLES.Item(name1).item(version).add(1000)

        index = 0
        ' For "21/1/1" size 50 takes 260, the highest first figure of the six versions. Size 1000
        ' takes 1240, below the 1520 of "11/1/1", so no version is highest at every size.
        AddIt(TABLES, name1, name2, version, index, 260) ' 50
        AddIt(TABLES, name1, name2, version, index, 315) ' 70
        AddIt(TABLES, name1, name2, version, index, 380) ' 95
        AddIt(TABLES, name1, name2, version, index, 435) ' 120
        AddIt(TABLES, name1, name2, version, index, 485) ' 150
        AddIt(TABLES, name1, name2, version, index, 550) ' 185
        AddIt(TABLES, name1, name2, version, index, 640) ' 240
        AddIt(TABLES, name1, name2, version, index, 720) ' 300
        AddIt(TABLES, name1, name2, version, index, 820) ' 400
        AddIt(TABLES, name1, name2, version, index, 920) ' 500
        AddIt(TABLES, name1, name2, version, index, 1030) ' 630

        ' As in the "11/2/3" series, the gap before this call leaves the order intact. This call
        ' still pairs with 800 and the next with 1000.
        AddIt(TABLES, name1, name2, version, index, 1140) ' 800
        AddIt(TABLES, name1, name2, version, index, 1240) ' 1000

        index = 0
        ' The coefficients and the last argument 2 are the same as in the other "/1/1" versions.
        ' Only the AddIt figures distinguish "21/1/1" from "11/1/1" and "22/1/1".
        AddVdOther(TABLES, name1, name2, version, index, 0.822, 0, 2) 'MODIF1
        'HT 50
        AddVdOther(TABLES, name1, name2, version, index, 0.568, 0, 2)
        'HT 70
        AddVdOther(TABLES, name1, name2, version, index, 0.41, 0, 2)
        'HT 95
        AddVdOther(TABLES, name1, name2, version, index, 0.324, 0, 2)
        'HT 120
        AddVdOther(TABLES, name1, name2, version, index, 0.264, 0, 2)
        'HT 150
        AddVdOther(TABLES, name1, name2, version, index, 0.21, 0, 2)
        'HT 185
        AddVdOther(TABLES, name1, name2, version, index, 0.16, 0, 2)
        'HT 240
        AddVdOther(TABLES, name1, name2, version, index, 0.128, 0, 2)
        'HT 300
        AddVdOther(TABLES, name1, name2, version, index, 0.099, 0, 2)
        'HT 400
        AddVdOther(TABLES, name1, name2, version, index, 0.078, 0, 2)
        'HT 500
        AddVdOther(TABLES, name1, name2, version, index, 0.06, 0, 2)
        'HT 630
        AddVdOther(TABLES, name1, name2, version, index, 0.05, 0, 2)
        'HT 800
        AddVdOther(TABLES, name1, name2, version, index, 0.04, 0, 2)
        'HT 1000

        version = "21/2/3"
        TABLES.Item(name1).add(version, New ArrayList)
        TABLES.Item(name1).item(version).add(50)
        TABLES.Item(name1).item(version).add(70)
        TABLES.Item(name1).item(version).add(95)
        TABLES.Item(name1).item(version).add(120)
        TABLES.Item(name1).item(version).add(150)
        TABLES.Item(name1).item(version).add(185)
        TABLES.Item(name1).item(version).add(240)
        TABLES.Item(name1).item(version).add(300)
        TABLES.Item(name1).item(version).add(400)
        TABLES.Item(name1).item(version).add(500)
        TABLES.Item(name1).item(version).add(630)
        TABLES.Item(name1).item(version).add(800)
        TABLES.Item(name1).item(version).add(1000)

        index = 0
        ' For "21/2/3" the figures run from 220 at size 50 to 970 at size 1000. At every size they
        ' are below "21/1/1" and above "22/2/3".
        AddIt(TABLES, name1, name2, version, index, 220) ' 50
        AddIt(TABLES, name1, name2, version, index, 270) ' 70
        AddIt(TABLES, name1, name2, version, index, 320) ' 95
        AddIt(TABLES, name1, name2, version, index, 365) ' 120
        AddIt(TABLES, name1, name2, version, index, 405) ' 150
        AddIt(TABLES, name1, name2, version, index, 460) ' 185
        AddIt(TABLES, name1, name2, version, index, 530) ' 240
        AddIt(TABLES, name1, name2, version, index, 600) ' 300
        AddIt(TABLES, name1, name2, version, index, 670) ' 400
        AddIt(TABLES, name1, name2, version, index, 750) ' 500
        AddIt(TABLES, name1, name2, version, index, 830) ' 630

        AddIt(TABLES, name1, name2, version, index, 910) ' 800
        AddIt(TABLES, name1, name2, version, index, 970) ' 1000

        index = 0
        ' This is the final series. After it the function returns 0 on every path that does not
        ' throw, so the return value carries no status, and failures surface only as exceptions
        ' from the Add calls.
        AddVdOther(TABLES, name1, name2, version, index, 0.822, 0, Math.Sqrt(3)) 'MODIF1
        'HT 50
        AddVdOther(TABLES, name1, name2, version, index, 0.568, 0, Math.Sqrt(3))
        'HT 70
        AddVdOther(TABLES, name1, name2, version, index, 0.41, 0, Math.Sqrt(3))
        'HT 95
        AddVdOther(TABLES, name1, name2, version, index, 0.324, 0, Math.Sqrt(3))
        'HT 120
        AddVdOther(TABLES, name1, name2, version, index, 0.264, 0, Math.Sqrt(3))
        'HT 150
        AddVdOther(TABLES, name1, name2, version, index, 0.21, 0, Math.Sqrt(3))
        'HT 185
        AddVdOther(TABLES, name1, name2, version, index, 0.16, 0, Math.Sqrt(3))
        'HT 240
        AddVdOther(TABLES, name1, name2, version, index, 0.128, 0, Math.Sqrt(3))
        'HT 300
        AddVdOther(TABLES, name1, name2, version, index, 0.099, 0, Math.Sqrt(3))
        'HT 400
        AddVdOther(TABLES, name1, name2, version, index, 0.078, 0, Math.Sqrt(3))
        'HT 500
        AddVdOther(TABLES, name1, name2, version, index, 0.06, 0, Math.Sqrt(3))
        'HT 630
        AddVdOther(TABLES, name1, name2, version, index, 0.05, 0, Math.Sqrt(3))
        'HT 800
        AddVdOther(TABLES, name1, name2, version, index, 0.04, 0, Math.Sqrt(3))
        'HT 1000


        Return 0
    End Function
End Module
