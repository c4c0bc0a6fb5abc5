' Fills a caller-supplied Hashtable with lookup data under the keys "YY_A", "YY_B" and "YY_B_DC".
' For each of the two keys "1/1/1" and "1/2/3", it first lists sizes in an ArrayList under YY_A.
' It then runs AddIt, and after that AddVd or AddVdOther, once per listed size, passing both table
' names, the key and the shared ITEM counter. The tables are reached through late-bound .add and
' .item calls, so the module relies on Option Strict being off.
Partial Module load_cables_flexible_4F

    Friend Function load_tablesYY(ByVal TABLES As Hashtable)
        Dim CABLE_YY_A = "YY_A"
        Dim CABLE_YY_B = "YY_B"
        ' Hashtable.Add throws if the key already exists, so calling this twice on the same TABLES
        ' fails here.
        TABLES.Add(CABLE_YY_A, New Hashtable) : TABLES.Add(CABLE_YY_B, New Hashtable)

        Dim ITEM As Integer = 0

        Dim key As String = "1/1/1"

        ' The list order sets the position that later calls pair with: nine sizes here, matched by
        ' nine AddIt calls and nine AddVd/AddVdOther calls below.
        TABLES(CABLE_YY_A).add(key, New ArrayList)
        TABLES(CABLE_YY_A).item(key).add(0.75)
        TABLES(CABLE_YY_A).item(key).add(1)
        TABLES(CABLE_YY_A).item(key).add(1.5)
        TABLES(CABLE_YY_A).item(key).add(2.5)
        TABLES(CABLE_YY_A).item(key).add(4)
        TABLES(CABLE_YY_A).item(key).add(6)
        TABLES(CABLE_YY_A).item(key).add(10)
        TABLES(CABLE_YY_A).item(key).add(16)
        TABLES(CABLE_YY_A).item(key).add(25)

        '!@  2026-02-18  S13/0574  #add 1.5 for 1F3P
        ITEM = 0
        ' ITEM is reset to 0 before each run of calls, so every run starts from the same value.
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 12.5)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 15)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 18)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 24)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 34)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 43.5)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 60.5)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 81)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 108)

        ITEM = 0
        ' The trailing comments name the listed size each call lines up with. The first six calls
        ' use AddVdOther with the extra arguments 0 and 1, and the last three use AddVd with a
        ' second number that is nonzero only for 25.
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 62, 0, 1)  '0.75
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 44, 0, 1)  '1
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 29, 0, 1)  '1.5
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 18, 0, 1)  '2.5
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 11, 0, 1)  '4
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 7.3, 0, 1)  '6
        AddVd(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 4.4, 0)  '10
        AddVd(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 2.8, 0)  '16
        AddVd(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 1.8, 0.175)  '25

        '*************************************************************************************************
        key = "1/2/3"

        '*************************
        TABLES(CABLE_YY_A).add(key, New ArrayList)
        TABLES(CABLE_YY_A).item(key).add(0.75)
        TABLES(CABLE_YY_A).item(key).add(1)
        TABLES(CABLE_YY_A).item(key).add(1.5)
        TABLES(CABLE_YY_A).item(key).add(2.5)
        TABLES(CABLE_YY_A).item(key).add(4)
        TABLES(CABLE_YY_A).item(key).add(6)
        TABLES(CABLE_YY_A).item(key).add(10)
        TABLES(CABLE_YY_A).item(key).add(16)
        TABLES(CABLE_YY_A).item(key).add(25)
        ' This key has ten sizes, ending at 35, so both of its runs below have ten calls; adding
        ' or removing a size needs a matching change in both runs.
        TABLES(CABLE_YY_A).item(key).add(35)

        ITEM = 0
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 12.5)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 15)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 18)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 24)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 34)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 43.5)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 60.5)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 81)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 108)
        AddIt(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 135)

        ITEM = 0
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 62, 0, 1)  '0.75
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 38, 0, 1)  '1
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 25, 0, 1)  '1.5
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 15, 0, 1)  '2.5
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 9.5, 0, 1)  '4
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 6.4, 0, 1)  '6
        AddVdOther(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 3.8, 0, 1)  '10

        ' For this key AddVdOther covers sizes up to 10, and AddVd takes over from 16.
        AddVd(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 2.4, 0)  '16
        AddVd(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 1.55, 0.15)  '25
        AddVd(TABLES, CABLE_YY_A, CABLE_YY_B, key, ITEM, 1.1, 0.15)  '35

        '!@    vd for DC
        Dim dic As New Dictionary(Of Double, Double)
        ' The Dictionary is stored before it is filled, and the Adds below still show through
        ' TABLES because both refer to the same object. Its pairs repeat the "1/1/1" sizes with
        ' the first numeric arguments of that key's AddVd/AddVdOther calls, so 0.75 maps to 62 and
        ' 25 maps to 1.8.
        TABLES.Add("YY_B_DC", dic)
        dic.Add(0.75, 62)
        dic.Add(1, 44)
        dic.Add(1.5, 29)
        dic.Add(2.5, 18)
        dic.Add(4, 11)
        dic.Add(6, 7.3)
        dic.Add(10, 4.4)
        dic.Add(16, 2.8)
        dic.Add(25, 1.8)

        ' With no declared return type the function returns Object, and this 0 is the same on
        ' every path.
        Return 0
    End Function

End Module
