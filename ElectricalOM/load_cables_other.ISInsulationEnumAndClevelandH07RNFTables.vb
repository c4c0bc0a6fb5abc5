' Builds the lookup data for one cable family inside a caller-supplied Hashtable. The _A table
' maps a key, such as "1/1/1" or "1/2/3", to an ArrayList of sizes, and a matching _B table is
' filled through AddIt and AddVd. A separate _B_DC Dictionary maps each size to a single value.
' Each keyed group lists its sizes first, then passes one AddIt value and one AddVd pair per size,
' with the counter i reset to 0 before each run. Every entry goes in through Add, so a second call
' on the same table set throws ArgumentException.
Partial Module load_cables_other

    ''' <summary>
    ''' No member has an explicit value, so pvc, xlpe and hrpvc take 0, 1 and 2 in declaration
    ''' order, and reordering them changes those numbers.
    ''' </summary>
    Public Enum EnumInusulationForIS
        pvc
        xlpe
        hrpvc
    End Enum


    ''' <summary>
    ''' Adds three named entries to the shared TABLES map and returns 0 in every case, so callers
    ''' read the results back from TABLES by name.
    ''' </summary>
    Friend Function load_tablesCleveland_H07RN_F_S_85(ByVal TABLES As Hashtable) As Object


        Dim Tablename_A = "CLEVELAND-H07RN-F-S-85_A"
        Dim Tablename_B = "CLEVELAND-H07RN-F-S-85_B"
        ' Hashtable.Add throws on an existing key, so a repeated load fails here before any size
        ' data is written.
        TABLES.Add(Tablename_A, New Hashtable)
        TABLES.Add(Tablename_B, New Hashtable)

        Dim i As Integer = Nothing
        Dim mainkey As String = Nothing


        mainkey = "1/1/1"
        ' TABLES.Item returns Object, so .add and .item are resolved late-bound at run time. A
        ' misspelled table name yields Nothing and fails only when this line runs.
        TABLES.Item(Tablename_A).add(mainkey, New ArrayList)
        TABLES.Item(Tablename_A).item(mainkey).add(35)
        TABLES.Item(Tablename_A).item(mainkey).add(50)
        TABLES.Item(Tablename_A).item(mainkey).add(70)
        TABLES.Item(Tablename_A).item(mainkey).add(95)
        TABLES.Item(Tablename_A).item(mainkey).add(120)
        TABLES.Item(Tablename_A).item(mainkey).add(150)
        TABLES.Item(Tablename_A).item(mainkey).add(185)
        TABLES.Item(Tablename_A).item(mainkey).add(240)
        TABLES.Item(Tablename_A).item(mainkey).add(300)
        TABLES.Item(Tablename_A).item(mainkey).add(400)
        TABLES.Item(Tablename_A).item(mainkey).add(500)
        TABLES.Item(Tablename_A).item(mainkey).add(630)

        i = 0
        ' Twelve AddIt values follow, one per size in the list above and in the same order. Adding
        ' or removing a size needs the same change here and in the AddVd run below.
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 192)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 240)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 297)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 354)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 414)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 476)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 540)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 645)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 741)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 885)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 1017)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 1190)

        i = 0
        ' AddVd takes two numbers per size, again twelve in size order, and starts from i = 0 like
        ' the AddIt run.
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 1.44, 0.21)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 1, 0.21)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.71, 0.2)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.54, 0.195)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.42, 0.19)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.34, 0.19)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.27, 0.19)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.21, 0.185)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.173, 0.18)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.132, 0.175)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.107, 0.17)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.085, 0.17)

        ' The second key holds fourteen sizes, from 4 to 300 in ascending order, followed by
        ' fourteen AddIt values and fourteen AddVd pairs.
        mainkey = "1/2/3"
        TABLES.Item(Tablename_A).add(mainkey, New ArrayList)
        TABLES.Item(Tablename_A).item(mainkey).add(4)
        TABLES.Item(Tablename_A).item(mainkey).add(6)
        TABLES.Item(Tablename_A).item(mainkey).add(10)
        TABLES.Item(Tablename_A).item(mainkey).add(16)
        TABLES.Item(Tablename_A).item(mainkey).add(25)
        TABLES.Item(Tablename_A).item(mainkey).add(35)
        TABLES.Item(Tablename_A).item(mainkey).add(50)
        TABLES.Item(Tablename_A).item(mainkey).add(70)
        TABLES.Item(Tablename_A).item(mainkey).add(95)
        TABLES.Item(Tablename_A).item(mainkey).add(120)
        TABLES.Item(Tablename_A).item(mainkey).add(150)
        TABLES.Item(Tablename_A).item(mainkey).add(185)
        TABLES.Item(Tablename_A).item(mainkey).add(240)
        TABLES.Item(Tablename_A).item(mainkey).add(300)

        i = 0
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 36)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 47)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 64)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 86)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 114)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 140)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 170)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 216)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 262)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 303)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 348)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 397)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 467)
        AddIt(TABLES, Tablename_A, Tablename_B, mainkey, i, 537)

        i = 0
        ' For the four smallest sizes, 4 to 16, the second AddVd argument is 0, while from 25
        ' upward it is nonzero.
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 11.1, 0)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 7.4, 0)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 4.4, 0)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 2.7, 0)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 1.73, 0.15)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 1.22, 0.15)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.91, 0.145)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.62, 0.14)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.47, 0.135)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.37, 0.135)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.29, 0.13)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.24, 0.13)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.188, 0.13)
        AddVd(TABLES, Tablename_A, Tablename_B, mainkey, i, 0.147, 0.125)

        'dc table
        Dim TES As New Dictionary(Of Double, Double)
        ' Tablename_B is reused, so it now reads CLEVELAND-H07RN-F-S-85_B_DC. Nothing after this
        ' point uses the plain _B name, so the reassignment must stay below the keyed loading.
        Tablename_B = Tablename_B & "_DC"
        ' This entry is a Dictionary(Of Double, Double), not a Hashtable like the _A and _B
        ' entries, so readers must cast it differently.
        TABLES.Add(Tablename_B, TES)
        ' Keys are the same twelve sizes as the "1/1/1" list. The Integer literals become Double
        ' keys, so a lookup with 35 finds 1.42. A size found only in "1/2/3", such as 4, has no
        ' entry, and reading it through Item throws KeyNotFoundException.
        TES.Add(35, 1.42)
        TES.Add(50, 1.0)
        TES.Add(70, 0.71)
        TES.Add(95, 0.54)

        TES.Add(120, 0.42)
        TES.Add(150, 0.34)
        TES.Add(185, 0.27)
        TES.Add(240, 0.21)

        TES.Add(300, 0.167)
        TES.Add(400, 0.127)
        TES.Add(500, 0.1)
        TES.Add(630, 0.074)


        ' The constant 0 is returned whatever happened; failures surface as exceptions from the
        ' Add calls instead.
        Return 0

    End Function
End Module
