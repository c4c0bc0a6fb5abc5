' Fills a shared Hashtable with lookup data for one cable family, built entirely from literal
' numbers. load_table_RZ1_K_S adds two nested Hashtables under fixed names. For each of four group
' keys, it stores an 18-entry list of sizes in the first one, then hands that key, a running
' counter and one number per size first to AddIt and then to AddVdOther. A Dictionary from size to
' value is added last under a third name. Every insertion uses Add, so the function can run only
' once per TABLES instance; a repeated key throws.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ListView
Imports ElectricalOM.DataObjects
Imports JalnoRix.MainObject

Partial Module load_elandcables

    ''' <summary>
    ''' The result is always 0, so callers learn nothing from it; all work goes through TABLES.
    ''' TABLES must not already hold RZ1-K-S_A, RZ1-K-S_B or RZ1-K-S_B_DC. If it does, Hashtable.Add
    ''' throws ArgumentException partway through, and the entries added before that point stay in
    ''' place.
    ''' </summary>
    Friend Function load_table_RZ1_K_S(TABLES As Hashtable) As Object

        ' Both names are outer keys of TABLES. CABLE receives the size lists directly below.
        ' CABLE_DC gets no entry directly in this function and is only passed on to every AddIt
        ' and AddVdOther call.
        Dim CABLE = "RZ1-K-S_A"
        Dim CABLE_DC = "RZ1-K-S_B"

        ' The inner tables are later reached as TABLES(CABLE), typed Object. The lowercase add and
        ' item calls are therefore bound at run time, which requires Option Strict Off in this
        ' project.
        TABLES.Add(CABLE, New Hashtable)
        TABLES.Add(CABLE_DC, New Hashtable)

        ' Group key for the first block. The same variable is reassigned for each of the four
        ' blocks, so every AddIt and AddVdOther call receives whichever key was set last above it.
        Dim START_KEY = "1/1/1"
        TABLES(CABLE).add(START_KEY, New ArrayList)
        ' The sizes list has 18 ascending entries, and every AddIt and AddVdOther run in the block
        ' also has 18 calls in the same order. The literal 2.5 is stored as a boxed Double while
        ' 4, 6 and the rest are boxed Integers. Code reading this list by type or with Equals sees
        ' both kinds.
        TABLES(CABLE).item(START_KEY).add(2.5) '1
        TABLES(CABLE).item(START_KEY).add(4) '2
        TABLES(CABLE).item(START_KEY).add(6)
        TABLES(CABLE).item(START_KEY).add(10)
        TABLES(CABLE).item(START_KEY).add(16)
        TABLES(CABLE).item(START_KEY).add(25)
        TABLES(CABLE).item(START_KEY).add(35)
        TABLES(CABLE).item(START_KEY).add(50)
        TABLES(CABLE).item(START_KEY).add(70)
        TABLES(CABLE).item(START_KEY).add(95)
        TABLES(CABLE).item(START_KEY).add(120)
        TABLES(CABLE).item(START_KEY).add(150)
        TABLES(CABLE).item(START_KEY).add(185)
        TABLES(CABLE).item(START_KEY).add(240)
        TABLES(CABLE).item(START_KEY).add(300)
        TABLES(CABLE).item(START_KEY).add(400)
        TABLES(CABLE).item(START_KEY).add(500)
        TABLES(CABLE).item(START_KEY).add(630)

        ' k starts each run at 0 and the same variable is passed to every call in that run. Each
        ' run keeps the count and order of the sizes list, so adding or removing a size means
        ' changing every run of that block to match.
        Dim k = 0
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 29)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 38)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 49)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 68)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 91)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 116)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 144)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 175)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 224)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 271)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 314)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 363)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 415)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 490)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 563)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 823)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 946)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 1088)

        ' Throughout this run the second-to-last argument is 0 and the last is 2. The first
        ' argument falls as the size grows, from 10.2144 for size 2.5 down to 0.036736 for size
        ' 630.
        k = 0
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 10.2144, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 6.336, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 4.224, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 2.4448, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 1.5488, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.9984, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.70912, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.49408, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.34816, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.26368, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.20608, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.16512, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.13568, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.102528, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.082048, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.062208, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.049152, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.036736, 0, 2)

        ' This block repeats the sizes and AddIt numbers of the 1/1/1 block exactly. Only the key
        ' and the last AddVdOther argument differ.
        START_KEY = "1/2/3"
        TABLES(CABLE).add(START_KEY, New ArrayList)

        TABLES(CABLE).item(START_KEY).add(2.5) '1
        TABLES(CABLE).item(START_KEY).add(4) '2
        TABLES(CABLE).item(START_KEY).add(6)
        TABLES(CABLE).item(START_KEY).add(10)
        TABLES(CABLE).item(START_KEY).add(16)
        TABLES(CABLE).item(START_KEY).add(25)
        TABLES(CABLE).item(START_KEY).add(35)
        TABLES(CABLE).item(START_KEY).add(50)
        TABLES(CABLE).item(START_KEY).add(70)
        TABLES(CABLE).item(START_KEY).add(95)
        TABLES(CABLE).item(START_KEY).add(120)
        TABLES(CABLE).item(START_KEY).add(150)
        TABLES(CABLE).item(START_KEY).add(185)
        TABLES(CABLE).item(START_KEY).add(240)
        TABLES(CABLE).item(START_KEY).add(300)
        TABLES(CABLE).item(START_KEY).add(400)
        TABLES(CABLE).item(START_KEY).add(500)
        TABLES(CABLE).item(START_KEY).add(630)

        k = 0
        ' Same AddIt numbers as the first block, starting at 29 for size 2.5 and ending at 1088
        ' for size 630.
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 29)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 38)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 49)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 68)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 91)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 116)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 144)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 175)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 224)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 271)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 314)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 363)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 415)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 490)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 563)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 823)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 946)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 1088)


        k = 0
        ' The last argument here is Math.Sqrt(3), about 1.732, instead of the 2 used for 1/1/1.
        ' Across the file, keys ending in /2/3 get Sqrt(3) and keys ending in /1/1 get 2, with
        ' every other argument unchanged.
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 10.2144, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 6.336, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 4.224, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 2.4448, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 1.5488, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.9984, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.70912, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.49408, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.34816, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.26368, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.20608, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.16512, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.13568, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.102528, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.082048, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.062208, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.049152, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.036736, 0, System.Math.Sqrt(3))

        ' The third block has the same sizes and AddVdOther numbers as the first block. Its AddIt
        ' numbers are its own, starting at 36 for size 2.5 rather than 29.
        START_KEY = "21/1/1"
        TABLES(CABLE).add(START_KEY, New ArrayList)
        TABLES(CABLE).item(START_KEY).add(2.5) '1
        TABLES(CABLE).item(START_KEY).add(4) '2
        TABLES(CABLE).item(START_KEY).add(6)
        TABLES(CABLE).item(START_KEY).add(10)
        TABLES(CABLE).item(START_KEY).add(16)
        TABLES(CABLE).item(START_KEY).add(25)
        TABLES(CABLE).item(START_KEY).add(35)
        TABLES(CABLE).item(START_KEY).add(50)
        TABLES(CABLE).item(START_KEY).add(70)
        TABLES(CABLE).item(START_KEY).add(95)
        TABLES(CABLE).item(START_KEY).add(120)
        TABLES(CABLE).item(START_KEY).add(150)
        TABLES(CABLE).item(START_KEY).add(185)
        TABLES(CABLE).item(START_KEY).add(240)
        TABLES(CABLE).item(START_KEY).add(300)
        TABLES(CABLE).item(START_KEY).add(400)
        TABLES(CABLE).item(START_KEY).add(500)
        TABLES(CABLE).item(START_KEY).add(630)
        ' The counter is reset before this run just as in the other blocks, even though no blank
        ' line sets it apart from the sizes list.
        k = 0
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 36)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 46)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 58)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 77)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 100)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 128)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 154)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 183)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 224)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 256)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 302)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 342)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 383)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 442)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 500)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 464)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 525)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 596)


        ' Identical to the 1/1/1 AddVdOther run, including the factor 2, because this key also
        ' ends in /1/1.
        k = 0
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 10.2144, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 6.336, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 4.224, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 2.4448, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 1.5488, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.9984, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.70912, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.49408, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.34816, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.26368, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.20608, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.16512, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.13568, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.102528, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.082048, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.062208, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.049152, 0, 2)
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.036736, 0, 2)

        ' The fourth block pairs the AddIt numbers of 21/1/1 with the Sqrt(3) AddVdOther run used
        ' for 1/2/3.
        START_KEY = "21/2/3"
        TABLES(CABLE).add(START_KEY, New ArrayList)
        TABLES(CABLE).item(START_KEY).add(2.5) '1
        TABLES(CABLE).item(START_KEY).add(4) '2
        TABLES(CABLE).item(START_KEY).add(6)
        TABLES(CABLE).item(START_KEY).add(10)
        TABLES(CABLE).item(START_KEY).add(16)
        TABLES(CABLE).item(START_KEY).add(25)
        TABLES(CABLE).item(START_KEY).add(35)
        TABLES(CABLE).item(START_KEY).add(50)
        TABLES(CABLE).item(START_KEY).add(70)
        TABLES(CABLE).item(START_KEY).add(95)
        TABLES(CABLE).item(START_KEY).add(120)
        TABLES(CABLE).item(START_KEY).add(150)
        TABLES(CABLE).item(START_KEY).add(185)
        TABLES(CABLE).item(START_KEY).add(240)
        TABLES(CABLE).item(START_KEY).add(300)
        TABLES(CABLE).item(START_KEY).add(400)
        TABLES(CABLE).item(START_KEY).add(500)
        TABLES(CABLE).item(START_KEY).add(630)
        k = 0
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 36)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 46)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 58)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 77)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 100)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 128)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 154)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 183)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 224)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 256)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 302)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 342)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 383)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 442)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 500)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 464)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 525)
        AddIt(TABLES, CABLE, CABLE_DC, START_KEY, k, 596)

        k = 0
        ' Same first-argument sequence as every other AddVdOther run. Only the Sqrt(3) factor ties
        ' it to the /2/3 keys.
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 10.2144, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 6.336, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 4.224, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 2.4448, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 1.5488, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.9984, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.70912, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.49408, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.34816, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.26368, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.20608, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.16512, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.13568, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.102528, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.082048, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.062208, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.049152, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, CABLE, CABLE_DC, START_KEY, k, 0.036736, 0, System.Math.Sqrt(3))


        ' The dictionary is stored in TABLES before it is filled. TABLES holds a reference to this
        ' same object, so the Add calls below still land in the stored entry. Its Double key type
        ' widens the Integer literals 4, 6 and so on to Double, so lookups here must use a Double
        ' size.
        Dim ResDC As New Dictionary(Of Double, Double)
        TABLES.Add("RZ1-K-S_B_DC", ResDC)

        ' Each value is twice the first AddVdOther argument for the same size. For example,
        ' 10.2144 times 2 gives 20.4288 for size 2.5, and 0.036736 times 2 gives 0.073472 for size
        ' 630. Dictionary.Add throws on a repeated size, so each size may appear only once.
        ResDC.Add(2.5, 20.4288)
        ResDC.Add(4, 12.672)
        ResDC.Add(6, 8.448)
        ResDC.Add(10, 4.8896)
        ResDC.Add(16, 3.0976)
        ResDC.Add(25, 1.9968)
        ResDC.Add(35, 1.41824)
        ResDC.Add(50, 0.98816)
        ResDC.Add(70, 0.69632)
        ResDC.Add(95, 0.52736)
        ResDC.Add(120, 0.41216)
        ResDC.Add(150, 0.33024)
        ResDC.Add(185, 0.27136)
        ResDC.Add(240, 0.205056)
        ResDC.Add(300, 0.164096)
        ResDC.Add(400, 0.124416)
        ResDC.Add(500, 0.098304)
        ResDC.Add(630, 0.073472)

        ' Constant result; success shows only in the entries left in TABLES.
        Return 0
    End Function

End Module
