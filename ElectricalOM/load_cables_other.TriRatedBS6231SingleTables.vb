' Fills a shared Hashtable with lookup tables for one cable type. Two sub-tables are created under
' fixed names. For each of two keys, a list of twenty conductor sizes is stored, then two runs of
' twenty helper calls each supply one value per listed size, in the same ascending-size order. The
' helpers AddIt and AddVdOther get the table names, the key and a counter A, and a size-to-value
' dictionary is stored last. Entries are added with Add, so this can run only once against a given
' Hashtable.
Partial Module load_cables_other
    ''' <summary>
    ''' The function has no return type, so it returns Object and always yields 0. Its only effect
    ''' is the entries it leaves in TABLES.
    ''' </summary>
    Friend Function load_tablesTriRatedBS6231_S(TABLES As Hashtable)
        Dim TNN As String = "BS6231-S_A"
        Dim TNN2 As String = "BS6231-S_B"

        ' Hashtable.Add throws ArgumentException if a key already exists. A second call with the
        ' same TABLES therefore fails here, before anything else is added.
        TABLES.Add(TNN, New Hashtable)
        TABLES.Add(TNN2, New Hashtable)



        ' A is handed to every helper call and set back to zero before each run, so each run
        ' starts from the same counter value.
        Dim A As Integer = 0

        Dim KT As String = "1/1/1"


        ' TABLES(TNN) is typed Object, so Add and Item are resolved by late binding at run time.
        ' Whole-number literals such as 1 or 16 are boxed as Integer and fractional ones as
        ' Double, so the list holds mixed numeric types.
        TABLES(TNN).add(KT, New ArrayList)
        TABLES(TNN).item(KT).add(0.5)
        TABLES(TNN).item(KT).add(0.75)
        TABLES(TNN).item(KT).add(1)
        TABLES(TNN).item(KT).add(1.5)
        TABLES(TNN).item(KT).add(2.5)
        TABLES(TNN).item(KT).add(4)
        TABLES(TNN).item(KT).add(6)
        TABLES(TNN).item(KT).add(10)
        TABLES(TNN).item(KT).add(16)
        TABLES(TNN).item(KT).add(25)
        TABLES(TNN).item(KT).add(35)
        TABLES(TNN).item(KT).add(50)
        TABLES(TNN).item(KT).add(70)
        TABLES(TNN).item(KT).add(95)
        TABLES(TNN).item(KT).add(120)
        TABLES(TNN).item(KT).add(150)
        TABLES(TNN).item(KT).add(185)
        TABLES(TNN).item(KT).add(240)
        TABLES(TNN).item(KT).add(300)
        TABLES(TNN).item(KT).add(400)

        A = 0
        ' Twenty values, one per size above and in the same order. For example, the fourth call,
        ' 21, lines up with size 1.5, and the last, 810, with 400.
        AddIt(TABLES, TNN, TNN2, KT, A, 11)
        AddIt(TABLES, TNN, TNN2, KT, A, 14)
        AddIt(TABLES, TNN, TNN2, KT, A, 17)
        AddIt(TABLES, TNN, TNN2, KT, A, 21)
        AddIt(TABLES, TNN, TNN2, KT, A, 30)
        AddIt(TABLES, TNN, TNN2, KT, A, 41)
        AddIt(TABLES, TNN, TNN2, KT, A, 53)
        AddIt(TABLES, TNN, TNN2, KT, A, 75)
        AddIt(TABLES, TNN, TNN2, KT, A, 100)
        AddIt(TABLES, TNN, TNN2, KT, A, 136)
        AddIt(TABLES, TNN, TNN2, KT, A, 167)
        AddIt(TABLES, TNN, TNN2, KT, A, 204)
        AddIt(TABLES, TNN, TNN2, KT, A, 259)
        AddIt(TABLES, TNN, TNN2, KT, A, 321)
        AddIt(TABLES, TNN, TNN2, KT, A, 374)
        AddIt(TABLES, TNN, TNN2, KT, A, 429)
        AddIt(TABLES, TNN, TNN2, KT, A, 496)
        AddIt(TABLES, TNN, TNN2, KT, A, 595)
        AddIt(TABLES, TNN, TNN2, KT, A, 675)
        AddIt(TABLES, TNN, TNN2, KT, A, 810)


        A = 0
        ' Twenty values that fall as size rises, again one per listed size, each passed with 0 and
        ' 2.0. The matching run for key 1/2/3 differs only in that last argument, Math.Sqrt(3.0),
        ' about 1.732.
        AddVdOther(TABLES, TNN, TNN2, KT, A, 46, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 31, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 22, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 15, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 9.1, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 5.7, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 3.8, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 2.2, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 1.4, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.89, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.64, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.45, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.32, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.24, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.19, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.16, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.13, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.1, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.078, 0, 2.0)
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.07, 0, 2.0)


        ' Same size list and same first value run as key 1/1/1, stored under a second key in the
        ' same TNN sub-table.
        KT = "1/2/3"


        TABLES(TNN).add(KT, New ArrayList)
        TABLES(TNN).item(KT).add(0.5)
        TABLES(TNN).item(KT).add(0.75)
        TABLES(TNN).item(KT).add(1)
        TABLES(TNN).item(KT).add(1.5)
        TABLES(TNN).item(KT).add(2.5)
        TABLES(TNN).item(KT).add(4)
        TABLES(TNN).item(KT).add(6)
        TABLES(TNN).item(KT).add(10)
        TABLES(TNN).item(KT).add(16)
        TABLES(TNN).item(KT).add(25)
        TABLES(TNN).item(KT).add(35)
        TABLES(TNN).item(KT).add(50)
        TABLES(TNN).item(KT).add(70)
        TABLES(TNN).item(KT).add(95)
        TABLES(TNN).item(KT).add(120)
        TABLES(TNN).item(KT).add(150)
        TABLES(TNN).item(KT).add(185)
        TABLES(TNN).item(KT).add(240)
        TABLES(TNN).item(KT).add(300)
        TABLES(TNN).item(KT).add(400)

        A = 0
        AddIt(TABLES, TNN, TNN2, KT, A, 11)
        AddIt(TABLES, TNN, TNN2, KT, A, 14)
        AddIt(TABLES, TNN, TNN2, KT, A, 17)
        AddIt(TABLES, TNN, TNN2, KT, A, 21)
        AddIt(TABLES, TNN, TNN2, KT, A, 30)
        AddIt(TABLES, TNN, TNN2, KT, A, 41)
        AddIt(TABLES, TNN, TNN2, KT, A, 53)
        AddIt(TABLES, TNN, TNN2, KT, A, 75)
        AddIt(TABLES, TNN, TNN2, KT, A, 100)
        AddIt(TABLES, TNN, TNN2, KT, A, 136)
        AddIt(TABLES, TNN, TNN2, KT, A, 167)
        AddIt(TABLES, TNN, TNN2, KT, A, 204)
        AddIt(TABLES, TNN, TNN2, KT, A, 259)
        AddIt(TABLES, TNN, TNN2, KT, A, 321)
        AddIt(TABLES, TNN, TNN2, KT, A, 374)
        AddIt(TABLES, TNN, TNN2, KT, A, 429)
        AddIt(TABLES, TNN, TNN2, KT, A, 496)
        AddIt(TABLES, TNN, TNN2, KT, A, 595)
        AddIt(TABLES, TNN, TNN2, KT, A, 675)
        AddIt(TABLES, TNN, TNN2, KT, A, 810)


        A = 0
        AddVdOther(TABLES, TNN, TNN2, KT, A, 46, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 31, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 22, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 15, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 9.1, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 5.7, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 3.8, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 2.2, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 1.4, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.89, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.64, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.45, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.32, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.24, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.19, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.16, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.13, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.1, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.078, 0, Math.Sqrt(3.0))
        AddVdOther(TABLES, TNN, TNN2, KT, A, 0.07, 0, Math.Sqrt(3.0))


        ' This dictionary sits at the top level of TABLES under the name BS6231-S_B_DC, not inside
        ' the TNN2 sub-table. Its keys are Double, so 10 widens to 10.0 and lookups need Double
        ' keys. Dictionary.Add throws on a repeated size.
        Dim C As New Dictionary(Of Double, Double)
        TABLES.Add(TNN2 & "_DC", C)

        C.Add(0.5, 92)
        C.Add(0.75, 62)
        C.Add(1.0, 44)
        C.Add(1.5, 30)
        C.Add(2.5, 18.2)
        C.Add(4.0, 11.4)
        C.Add(6.0, 7.6)
        C.Add(10, 4.4)
        C.Add(16, 2.8)
        C.Add(25, 1.78)
        C.Add(35, 1.28)
        C.Add(50, 0.9)
        C.Add(70, 0.64)
        C.Add(95, 0.48)
        C.Add(120, 0.38)
        C.Add(150, 0.32)
        C.Add(185, 0.26)
        C.Add(240, 0.2)
        C.Add(300, 0.156)
        C.Add(400, 0.14)

        ' Always 0, whatever was added.
        Return 0
    End Function

End Module
