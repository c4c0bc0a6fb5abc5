' Builds the lookup tables for the FG7R cable type inside a Hashtable supplied by the caller.
' load_tablesFG7R registers two nested Hashtables, FG7R_A and FG7R_B. For each of four keys it
' stores a list of 17 conductor sizes in FG7R_A and runs two series of 17 calls, AddIt and
' AddVdOther, each passing the same key and both table names. It ends by registering FG7R_B_DC, a
' Dictionary from conductor size to a DC resistance value. The function can run only once per
' TABLES instance, because a second run would add keys that already exist.
Partial Module load_cables_other


#Region "FG7R"

    ''' <summary>
    ''' Fills TABLES in place and always returns 0, typed as Object because there is no As clause.
    ''' TABLES.Item returns Object, so the .add and .item calls on the nested tables are late bound
    ''' and need Option Strict Off. Hashtable.Add throws ArgumentException on a key that already
    ''' exists. A second call on the same TABLES therefore fails at the first Add, and so would a
    ''' repeated key inside FG7R_A.
    ''' </summary>
    Friend Function load_tablesFG7R(ByVal TABLES As Hashtable)


        TABLES.Add("FG7R_A", New Hashtable)
        ' FG7R_B starts empty. This function writes nothing into it directly and only passes its
        ' name to AddIt and AddVdOther.
        TABLES.Add("FG7R_B", New Hashtable)

        'units in m
        'voltages change with core
        'conductor size in mm2
        Dim n As Integer = 0
        ' Key of the first group. Each key follows the same order of steps: create its size list,
        ' add the 17 sizes, run the AddIt series, then run the AddVdOther series. Keys must be
        ' unique within FG7R_A.
        Dim key As String = "1/1/1"
        ' The ArrayList must exist under the key before the .item(key) lookups that follow. For a
        ' missing key, Hashtable returns Nothing, and the next .add would fail.
        TABLES.Item("FG7R_A").add(key, New ArrayList)
        ' Sizes are added in ascending order, 1.5 to 400, 17 entries. Every series below for this
        ' key also has 17 values in the same order, so position k in each series sits beside the
        ' k-th size here. For example, 6 mm2 is fourth and pairs with 58 and 4.21.
        TABLES.Item("FG7R_A").item(key).add(1.5)
        TABLES.Item("FG7R_A").item(key).add(2.5)
        TABLES.Item("FG7R_A").item(key).add(4)
        TABLES.Item("FG7R_A").item(key).add(6)
        TABLES.Item("FG7R_A").item(key).add(10)
        TABLES.Item("FG7R_A").item(key).add(16)
        TABLES.Item("FG7R_A").item(key).add(25)
        TABLES.Item("FG7R_A").item(key).add(35)
        TABLES.Item("FG7R_A").item(key).add(50)
        TABLES.Item("FG7R_A").item(key).add(70)
        TABLES.Item("FG7R_A").item(key).add(95)
        TABLES.Item("FG7R_A").item(key).add(120)
        TABLES.Item("FG7R_A").item(key).add(150)
        TABLES.Item("FG7R_A").item(key).add(185)
        TABLES.Item("FG7R_A").item(key).add(240)
        TABLES.Item("FG7R_A").item(key).add(300)
        TABLES.Item("FG7R_A").item(key).add(400)

        ' n is set back to 0 before each series. The 17 values run from 24 at 1.5 mm2 to 823 at
        ' 400 mm2, and key 1/2/3 repeats exactly this series.
        n = 0
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 24)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 33)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 45)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 58)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 80)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 107)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 135)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 169)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 207)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 268)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 328)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 383)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 444)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 510)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 607)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 703)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 823)

        n = 0
        ' Each first numeric argument is exactly half the FG7R_B_DC value for the same size: 16.96
        ' = 33.92 / 2 at 1.5 mm2, and 0.06 = 0.12 / 2 at 400 mm2. The third argument is 0 in every
        ' call in this function. The last argument is 2 for the keys ending in /1/1.
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 16.96, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 10.18, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 6.31, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 4.21, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 2.44, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 1.54, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.99, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.71, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.49, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.35, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.26, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.21, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.16, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.14, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.1, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.08, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.06, 0, 2)


        ' Uses the same sizes and the same AddIt values as 1/1/1. Only the last AddVdOther
        ' argument differs.
        key = "1/2/3"
        TABLES.Item("FG7R_A").add(key, New ArrayList)
        TABLES.Item("FG7R_A").item(key).add(1.5)
        TABLES.Item("FG7R_A").item(key).add(2.5)
        TABLES.Item("FG7R_A").item(key).add(4)
        TABLES.Item("FG7R_A").item(key).add(6)
        TABLES.Item("FG7R_A").item(key).add(10)
        TABLES.Item("FG7R_A").item(key).add(16)
        TABLES.Item("FG7R_A").item(key).add(25)
        TABLES.Item("FG7R_A").item(key).add(35)
        TABLES.Item("FG7R_A").item(key).add(50)
        TABLES.Item("FG7R_A").item(key).add(70)
        TABLES.Item("FG7R_A").item(key).add(95)
        TABLES.Item("FG7R_A").item(key).add(120)
        TABLES.Item("FG7R_A").item(key).add(150)
        TABLES.Item("FG7R_A").item(key).add(185)
        TABLES.Item("FG7R_A").item(key).add(240)
        TABLES.Item("FG7R_A").item(key).add(300)
        TABLES.Item("FG7R_A").item(key).add(400)

        n = 0
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 24)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 33)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 45)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 58)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 80)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 107)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 135)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 169)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 207)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 268)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 328)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 383)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 444)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 510)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 607)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 703)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 823)

        n = 0
        ' The last argument here is Math.Sqrt(3), about 1.732, instead of 2. Every other argument
        ' matches the 1/1/1 series value for value, so the calls for the two keys differ only in
        ' this factor.
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.1, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.08, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.06, 0, Math.Sqrt(3))

        n = 0

        ' The 22 groups keep the same sizes and AddVdOther arguments as the 1 groups but use a
        ' lower AddIt series.
        key = "22/1/1"
        TABLES.Item("FG7R_A").add(key, New ArrayList)
        TABLES.Item("FG7R_A").item(key).add(1.5)
        TABLES.Item("FG7R_A").item(key).add(2.5)
        TABLES.Item("FG7R_A").item(key).add(4)
        TABLES.Item("FG7R_A").item(key).add(6)
        TABLES.Item("FG7R_A").item(key).add(10)
        TABLES.Item("FG7R_A").item(key).add(16)
        TABLES.Item("FG7R_A").item(key).add(25)
        TABLES.Item("FG7R_A").item(key).add(35)
        TABLES.Item("FG7R_A").item(key).add(50)
        TABLES.Item("FG7R_A").item(key).add(70)
        TABLES.Item("FG7R_A").item(key).add(95)
        TABLES.Item("FG7R_A").item(key).add(120)
        TABLES.Item("FG7R_A").item(key).add(150)
        TABLES.Item("FG7R_A").item(key).add(185)
        TABLES.Item("FG7R_A").item(key).add(240)
        TABLES.Item("FG7R_A").item(key).add(300)
        TABLES.Item("FG7R_A").item(key).add(400)

        n = 0
        ' The series runs from 21 at 1.5 mm2 to 500 at 400 mm2. Each value is below the one at the
        ' same position in the 1/1/1 series, for example 44 against 58 at 6 mm2, and 500 against
        ' 823 at 400 mm2.
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 21)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 27)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 35)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 44)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 59)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 77)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 100)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 121)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 150)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 184)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 217)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 251)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 287)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 323)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 379)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 429)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 500)

        n = 0
        ' Factor 2 again, as for 1/1/1, with the same 17 first arguments.
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 16.96, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 10.18, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 6.31, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 4.21, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 2.44, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 1.54, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.99, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.71, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.49, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.35, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.26, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.21, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.16, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.14, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.1, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.08, 0, 2)
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.06, 0, 2)

        ' Pairs with 22/1/1 the way 1/2/3 pairs with 1/1/1: same sizes and AddIt values as its
        ' partner, with Math.Sqrt(3) as the AddVdOther factor.
        key = "22/2/3"
        TABLES.Item("FG7R_A").add(key, New ArrayList)
        TABLES.Item("FG7R_A").item(key).add(1.5)
        TABLES.Item("FG7R_A").item(key).add(2.5)
        TABLES.Item("FG7R_A").item(key).add(4)
        TABLES.Item("FG7R_A").item(key).add(6)
        TABLES.Item("FG7R_A").item(key).add(10)
        TABLES.Item("FG7R_A").item(key).add(16)
        TABLES.Item("FG7R_A").item(key).add(25)
        TABLES.Item("FG7R_A").item(key).add(35)
        TABLES.Item("FG7R_A").item(key).add(50)
        TABLES.Item("FG7R_A").item(key).add(70)
        TABLES.Item("FG7R_A").item(key).add(95)
        TABLES.Item("FG7R_A").item(key).add(120)
        TABLES.Item("FG7R_A").item(key).add(150)
        TABLES.Item("FG7R_A").item(key).add(185)
        TABLES.Item("FG7R_A").item(key).add(240)
        TABLES.Item("FG7R_A").item(key).add(300)
        TABLES.Item("FG7R_A").item(key).add(400)

        n = 0
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 21)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 27)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 35)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 44)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 59)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 77)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 100)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 121)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 150)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 184)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 217)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 251)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 287)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 323)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 379)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 429)
        AddIt(TABLES, "FG7R_A", "FG7R_B", key, n, 500)

        n = 0
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 16.96, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 10.18, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 6.31, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 4.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 2.44, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 1.54, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.99, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.71, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.49, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.35, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.26, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.14, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.1, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.08, 0, Math.Sqrt(3))
        AddVdOther(TABLES, "FG7R_A", "FG7R_B", key, n, 0.06, 0, Math.Sqrt(3))

        'CONDUCTOR DC RESISTANCE

        Dim dcTable As New Dictionary(Of Double, Double)
        ' The Dictionary is registered in TABLES before it is filled. Because it is a reference
        ' type, the entries added afterwards are visible through TABLES. It is keyed by conductor
        ' size as a Double, so a lookup finds an entry only for a key exactly equal to one of
        ' these 17 literals. A computed size such as 2.4999 finds nothing.
        TABLES.Add("FG7R_B_DC", dcTable)
        ' Each value is twice the first AddVdOther argument for the same size, for example 20.36
        ' against 10.18 at 2.5 mm2. Changing either list without the other breaks this relation
        ' for that size.
        dcTable.Add(1.5, 33.92)
        dcTable.Add(2.5, 20.36)
        dcTable.Add(4, 12.62)
        dcTable.Add(6, 8.42)
        dcTable.Add(10, 4.88)
        dcTable.Add(16, 3.08)
        dcTable.Add(25, 1.98)
        dcTable.Add(35, 1.42)
        dcTable.Add(50, 0.98)
        dcTable.Add(70, 0.7)
        dcTable.Add(95, 0.52)
        dcTable.Add(120, 0.42)
        dcTable.Add(150, 0.32)
        dcTable.Add(185, 0.28)
        dcTable.Add(240, 0.2)
        dcTable.Add(300, 0.16)
        dcTable.Add(400, 0.12)


        ' The return value carries no data. The results are only the entries added to TABLES.
        Return 0

    End Function


#End Region

End Module
