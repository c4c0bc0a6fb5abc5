' Fills a caller-supplied Hashtable with lookup tables for H07ZZ_F_AS_M_M. Two nested Hashtables
' go in under the _A and _B names. For each key, such as "1/1/1" or "1/2/3", a list of sizes goes
' into _A, and AddIt and AddVdOther each get one call per listed size, with i reset to 0 before
' each run. A separate Double-to-Double dictionary under the _B_DC name repeats the "1/1/1" R
' values, keyed by size.
Partial Module load_cables_other

    Friend Function load_tablesH07ZZ_F_AS_M_M(ByVal TABLES As Hashtable)

        Dim n1 As String = "H07ZZ_F_AS_M_M_A"
        Dim n2 As String = "H07ZZ_F_AS_M_M_B"

        ' Hashtable.Add throws ArgumentException if the name is already present, so calling this
        ' function twice on the same TABLES fails here.
        TABLES.Add(n1, New Hashtable())
        TABLES.Add(n2, New Hashtable())

        Dim i As Integer

        Dim k As String = "1/1/1"

        Dim tableI As Dictionary(Of Double, Double)

        ' TABLES(n1) is typed Object, so .add and .item are late-bound calls and need Option
        ' Strict Off. This list holds 11 sizes, matching the 11 AddIt and 11 AddVdOther calls
        ' below.
        TABLES(n1).add(k, New ArrayList())
        TABLES(n1).item(k).add(1)
        TABLES(n1).item(k).add(1.5)
        TABLES(n1).item(k).add(2.5)
        TABLES(n1).item(k).add(4)
        TABLES(n1).item(k).add(6)
        TABLES(n1).item(k).add(10)
        TABLES(n1).item(k).add(16)
        TABLES(n1).item(k).add(25)
        TABLES(n1).item(k).add(35)
        TABLES(n1).item(k).add(50)
        TABLES(n1).item(k).add(70)

        ' Each run below has exactly one call per listed size, in the list's order.
        i = 0

        AddIt(TABLES, n1, n2, k, i, 10) ' Ιn = 10
        AddIt(TABLES, n1, n2, k, i, 16) ' Ιn = 16
        AddIt(TABLES, n1, n2, k, i, 25) ' Ιn = 25
        AddIt(TABLES, n1, n2, k, i, 35) ' Ιn = 35
        AddIt(TABLES, n1, n2, k, i, 44) ' Ιn = 44
        AddIt(TABLES, n1, n2, k, i, 62) ' Ιn = 62
        AddIt(TABLES, n1, n2, k, i, 82) ' Ιn = 82
        AddIt(TABLES, n1, n2, k, i, 109) ' Ιn = 109
        AddIt(TABLES, n1, n2, k, i, 135) ' Ιn = 135
        AddIt(TABLES, n1, n2, k, i, 169) ' Ιn = 169
        AddIt(TABLES, n1, n2, k, i, 211) ' Ιn = 211

        i = 0

        ' The trailing 0, 1 arguments are the same in every AddVdOther call here. R falls as the
        ' size rises, from 45.2 at size 1 to 0.631 at size 70.
        AddVdOther(TABLES, n1, n2, k, i, 45.2, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 31.9, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 18.5, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 11.5, 0, 1) ' R 
        AddVdOther(TABLES, n1, n2, k, i, 7.66, 0, 1) ' R 
        AddVdOther(TABLES, n1, n2, k, i, 4.43, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 2.81, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 1.81, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 1.29, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 0.896, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 0.631, 0, 1) ' R

        ' This key's list adds a twelfth size, 95, so its AddIt and AddVdOther runs each have 12
        ' calls.
        k = "1/2/3"

        TABLES(n1).add(k, New ArrayList())
        TABLES(n1).item(k).add(1)
        TABLES(n1).item(k).add(1.5)
        TABLES(n1).item(k).add(2.5)
        TABLES(n1).item(k).add(4)
        TABLES(n1).item(k).add(6)
        TABLES(n1).item(k).add(10)
        TABLES(n1).item(k).add(16)
        TABLES(n1).item(k).add(25)
        TABLES(n1).item(k).add(35)
        TABLES(n1).item(k).add(50)
        TABLES(n1).item(k).add(70)
        TABLES(n1).item(k).add(95)

        i = 0

        AddIt(TABLES, n1, n2, k, i, 10)
        AddIt(TABLES, n1, n2, k, i, 16)
        AddIt(TABLES, n1, n2, k, i, 20)
        AddIt(TABLES, n1, n2, k, i, 30)
        AddIt(TABLES, n1, n2, k, i, 37)
        AddIt(TABLES, n1, n2, k, i, 52)
        AddIt(TABLES, n1, n2, k, i, 69)
        AddIt(TABLES, n1, n2, k, i, 92)
        AddIt(TABLES, n1, n2, k, i, 114)
        AddIt(TABLES, n1, n2, k, i, 143)
        AddIt(TABLES, n1, n2, k, i, 178)
        AddIt(TABLES, n1, n2, k, i, 210)

        i = 0

        AddVdOther(TABLES, n1, n2, k, i, 39.2, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 26.7, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 16, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 9.95, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 6.63, 0, 1) ' R 
        AddVdOther(TABLES, n1, n2, k, i, 3.84, 0, 1) ' R 
        AddVdOther(TABLES, n1, n2, k, i, 2.43, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 1.57, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 1.11, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 0.776, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 0.546, 0, 1) ' R
        AddVdOther(TABLES, n1, n2, k, i, 0.414, 0, 1) ' R

        ' _B_DC is a top-level entry of TABLES, not inside _B. It copies the "1/1/1" R values by
        ' size, so key 10 gives 4.43, and Dictionary.Add throws on a duplicate size.
        tableI = New Dictionary(Of Double, Double)
        TABLES.Add("H07ZZ_F_AS_M_M_B_DC", tableI)

        tableI.Add(1, 45.2)
        tableI.Add(1.5, 31.9)
        tableI.Add(2.5, 18.5)
        tableI.Add(4, 11.5)
        tableI.Add(6, 7.66)
        tableI.Add(10, 4.43)
        tableI.Add(16, 2.81)
        tableI.Add(25, 1.81)
        tableI.Add(35, 1.29)
        tableI.Add(50, 0.896)
        tableI.Add(70, 0.631)

        ' The function has no As clause, so it returns Object, always 0 here; failures surface
        ' only as exceptions.
        Return 0

    End Function

End Module
