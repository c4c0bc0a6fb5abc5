' Fills a shared Hashtable of lookup tables for one cable family. It registers two empty inner
' Hashtables under "BFOU5_A" and "BFOU5_B". Then, for each of two codes, "1/1/1" and "1/2/3", it
' stores a seventeen-entry list of conductor sizes under the first table and passes both table
' keys to runs of seventeen AddIt and AddVdOther calls. A third entry, "BFOU5_B_DC", maps the same
' sizes to fixed values. Every registration uses Add, so the function can run only once against a
' given TABLES.
Partial Module load_cables_other

    ''' <summary>
    ''' ÌãäÇÑÒÇÊ æ ÚíÈåÇí ÇáÛáÇÝ ÇáãÚÏäí ãÚÒæá
    ''' </summary>
    Friend Function load_tablesBFOU_Class5(ByVal TABLES As Hashtable)
        ' The two key strings are handed to every helper call below, so each helper sees both
        ' tables for whichever code is current.
        Dim tabeType As String = "BFOU5_A"
        Dim tabeTypeDC As String = "BFOU5_B"

        ' Hashtable.Add throws ArgumentException when the key already exists, so loading into a
        ' TABLES that already holds these keys fails here instead of overwriting.
        TABLES.Add(tabeType, New Hashtable())
        TABLES.Add(tabeTypeDC, New Hashtable())

        Dim ind As Integer = 0
        ' Code is reassigned to "1/2/3" further down, and the helpers receive whichever value it
        ' holds at the time of each call.
        Dim Code As String = "1/1/1"

        ' TABLES returns Object, so add and item are late-bound calls on the inner Hashtable and
        ' ArrayList, which relies on Option Strict being off. The list holds the seventeen sizes
        ' in ascending order, mixing boxed Integer and Double values such as 1.5 and 2.5.
        TABLES(tabeType).add(Code, New ArrayList())
        TABLES(tabeType).item(Code).add(1)
        TABLES(tabeType).item(Code).add(1.5)
        TABLES(tabeType).item(Code).add(2.5)
        TABLES(tabeType).item(Code).add(4)
        TABLES(tabeType).item(Code).add(6)
        TABLES(tabeType).item(Code).add(10)
        TABLES(tabeType).item(Code).add(16)
        TABLES(tabeType).item(Code).add(25)
        TABLES(tabeType).item(Code).add(35)
        TABLES(tabeType).item(Code).add(50)
        TABLES(tabeType).item(Code).add(70)
        TABLES(tabeType).item(Code).add(95)
        TABLES(tabeType).item(Code).add(120)
        TABLES(tabeType).item(Code).add(150)
        TABLES(tabeType).item(Code).add(185)
        TABLES(tabeType).item(Code).add(240)
        TABLES(tabeType).item(Code).add(300)
        ' ind is reset to zero before each run of helper calls, so every run starts from the same
        ' position; each run supplies seventeen values, one per size above, in the same order.
        ind = 0
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 15)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 20)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 26)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 34)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 44)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 61)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 82)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 108)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 133)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 167)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 206)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 249)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 288)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 331)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 377)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 444)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 511)


        ind = 0
        ' In this run the last argument is 2 for every size, and the argument before it is always
        ' 0.
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 25.572, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 17.517, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 10.497, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 6.508, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 4.334, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 2.493, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 1.585, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 1.016, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.722, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.502, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.354, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.269, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.21, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.169, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.138, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.104, 0, 2)
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.084, 0, 2)

        ' The second row group repeats the same size list, but its AddIt values are lower at every
        ' size: 13 against 15 at the first size and 420 against 511 at the last.
        Code = "1/2/3"
        TABLES(tabeType).add(Code, New ArrayList())
        TABLES(tabeType).item(Code).add(1)
        TABLES(tabeType).item(Code).add(1.5)
        TABLES(tabeType).item(Code).add(2.5)
        TABLES(tabeType).item(Code).add(4)
        TABLES(tabeType).item(Code).add(6)
        TABLES(tabeType).item(Code).add(10)
        TABLES(tabeType).item(Code).add(16)
        TABLES(tabeType).item(Code).add(25)
        TABLES(tabeType).item(Code).add(35)
        TABLES(tabeType).item(Code).add(50)
        TABLES(tabeType).item(Code).add(70)
        TABLES(tabeType).item(Code).add(95)
        TABLES(tabeType).item(Code).add(120)
        TABLES(tabeType).item(Code).add(150)
        TABLES(tabeType).item(Code).add(185)
        TABLES(tabeType).item(Code).add(240)
        TABLES(tabeType).item(Code).add(300)

        ind = 0
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 13)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 16)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 21)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 28)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 36)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 50)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 67)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 89)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 110)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 137)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 169)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 205)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 237)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 273)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 311)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 366)
        AddIt(TABLES, tabeType, tabeTypeDC, Code, ind, 420)

        ind = 0
        ' These are the same seventeen values as the "1/1/1" run; only the last argument changes,
        ' from 2 to Math.Sqrt(3), about 1.732.
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 25.572, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 17.517, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 10.497, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 6.508, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 4.334, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 2.493, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 1.585, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 1.016, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.722, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.502, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.354, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.269, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.169, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.138, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.104, 0, Math.Sqrt(3))
        AddVdOther(TABLES, tabeType, tabeTypeDC, Code, ind, 0.084, 0, Math.Sqrt(3))

        ' Unlike the other two entries, this is a typed Dictionary(Of Double, Double) keyed by
        ' size. It is registered before it is filled, and because it is a reference type, the
        ' entries added afterwards are visible through TABLES.
        Dim table_r As New Dictionary(Of Double, Double)
        TABLES.Add("BFOU5_B_DC", table_r)

        ' Each value is exactly twice the matching AddVdOther value, for example 25.572 × 2 =
        ' 51.144 for size 1 and 0.084 × 2 = 0.168 for size 300. The leading plus signs have no
        ' effect, and the Integer literals widen to Double keys, so lookups need Double keys such
        ' as 1.0 or 1.5. A repeated size would make Add throw.
        table_r.Add(+1, 51.144)
        table_r.Add(+1.5, 35.034)
        table_r.Add(+2.5, 20.994)
        table_r.Add(+4, 13.016)
        table_r.Add(+6, 8.668)
        table_r.Add(+10, 4.986)
        table_r.Add(+16, 3.17)
        table_r.Add(+25, 2.032)
        table_r.Add(+35, 1.444)
        table_r.Add(+50, 1.004)
        table_r.Add(+70, 0.708)
        table_r.Add(+95, 0.538)
        table_r.Add(+120, 0.42)
        table_r.Add(+150, 0.338)
        table_r.Add(+185, 0.276)
        table_r.Add(+240, 0.208)
        table_r.Add(+300, 0.168)

        ' The function has no As clause, so it returns Object; the result is always 0 and carries
        ' no status.
        Return 0
    End Function

End Module
