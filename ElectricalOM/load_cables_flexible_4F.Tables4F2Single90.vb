' Fills a shared Hashtable with lookup data for one table pair. The "_A" entry maps each material
' key to an ArrayList of conductor sizes, and the "_B" entry is created empty alongside it. For
' each material, AddIt is called once per size with a current value, and AddVd once per size with
' a pair of values; both receive the names of both tables. A third entry, named after "_B" plus
' "_DC", maps size to a single value for sizes 35 to 630. All keys are added with Add, so running
' this twice on the same Hashtable throws.
Partial Module load_cables_flexible_4F

    ''' <summary>
    ''' Has no As clause, so it returns Object, and it always returns 0. Calls such as
    ''' TABLES(sheet).add are late bound on the Object taken from the Hashtable, which needs Option
    ''' Strict Off.
    ''' </summary>
    Friend Function load_tables4F2Single90(TABLES As Hashtable)
        Dim sheet As String = "4F2Single90_A"
        Dim sheetOHM As String = "4F2Single90_B"
        ' Both inner tables exist before any material is added. Hashtable.Add throws
        ' ArgumentException if either key is already present.
        TABLES.Add(sheet, New Hashtable)
        TABLES.Add(sheetOHM, New Hashtable)


        Dim counter As Integer = 0
        Dim material As String = "1/1/1"
        ' The size list for a material is filled before its AddIt and AddVd series. Each series
        ' then makes one call per size in the same order: 12 calls here, for sizes 35 to 630.
        TABLES(sheet).add(material, New ArrayList)
        TABLES(sheet).item(material).add(35)  'size
        TABLES(sheet).item(material).add(50)  'size
        TABLES(sheet).item(material).add(70)  'size
        TABLES(sheet).item(material).add(95)  'size
        TABLES(sheet).item(material).add(120)  'size
        TABLES(sheet).item(material).add(150)  'size
        TABLES(sheet).item(material).add(185)  'size
        TABLES(sheet).item(material).add(240)  'size
        TABLES(sheet).item(material).add(300)  'size
        TABLES(sheet).item(material).add(400)  'size
        TABLES(sheet).item(material).add(500)  'size
        TABLES(sheet).item(material).add(630)  'size

        'I
        counter = 0
        ' counter is set to 0 before each series, so every series is passed the same starting
        ' value. Values rise with size, from 200 for size 35 to 1242 for size 630.
        AddIt(TABLES, sheet, sheetOHM, material, counter, 200)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 250)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 310)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 369)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 432)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 497)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 564)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 673)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 773)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 924)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 1062)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 1242)
        'R
        counter = 0
        ' Each call passes two numbers for the size named in its trailing comment. The first falls
        ' as size grows, from 1.44 at 35 to 0.085 at 630, while the second stays between 0.17 and
        ' 0.21.
        AddVd(TABLES, sheet, sheetOHM, material, counter, 1.44, 0.21)  'size 35
        AddVd(TABLES, sheet, sheetOHM, material, counter, 1.0, 0.21)  'size 50
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.71, 0.2)  'size 70
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.54, 0.195)  'size 95
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.42, 0.19)  'size 120
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.34, 0.19)  'size 150
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.27, 0.19)  'size 185
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.21, 0.185)  'size 240
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.173, 0.18)  'size 300
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.132, 0.175)  'size 400
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.107, 0.17)  'size 500
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.085, 0.17)  'size 630
        ' Reassigning material sends all following calls to the second key. sheet and sheetOHM are
        ' unchanged, so both materials share the same two inner tables.
        material = "1/2/3"
        ' This list holds 17 sizes, from 4 to 630, and both following series make exactly 17 calls
        ' to match it.
        TABLES(sheet).add(material, New ArrayList)
        TABLES(sheet).item(material).add(4)  'size
        TABLES(sheet).item(material).add(6)  'size
        TABLES(sheet).item(material).add(10)  'size
        TABLES(sheet).item(material).add(16)  'size
        TABLES(sheet).item(material).add(25)  'size
        TABLES(sheet).item(material).add(35)  'size
        TABLES(sheet).item(material).add(50)  'size
        TABLES(sheet).item(material).add(70)  'size
        TABLES(sheet).item(material).add(95)  'size
        TABLES(sheet).item(material).add(120)  'size
        TABLES(sheet).item(material).add(150)  'size
        TABLES(sheet).item(material).add(185)  'size
        TABLES(sheet).item(material).add(240)  'size
        TABLES(sheet).item(material).add(300)  'size
        TABLES(sheet).item(material).add(400)  'size
        TABLES(sheet).item(material).add(500)  'size
        TABLES(sheet).item(material).add(630)  'size

        'I
        counter = 0
        AddIt(TABLES, sheet, sheetOHM, material, counter, 37)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 49)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 66)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 89)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 135)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 169)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 207)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 268)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 328)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 383)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 444)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 510)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 607)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 703)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 823)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 946)
        AddIt(TABLES, sheet, sheetOHM, material, counter, 1088)
        'R
        counter = 0
        ' For sizes 4 to 16 the second value is 0.0. From size 25 upward it lies between 0.125 and
        ' 0.15.
        AddVd(TABLES, sheet, sheetOHM, material, counter, 11.1, 0.0)  'size 4
        AddVd(TABLES, sheet, sheetOHM, material, counter, 7.4, 0.0)  'size 6
        AddVd(TABLES, sheet, sheetOHM, material, counter, 4.4, 0.0)  'size 10
        AddVd(TABLES, sheet, sheetOHM, material, counter, 2.7, 0.0)  'size 16
        AddVd(TABLES, sheet, sheetOHM, material, counter, 1.73, 0.15)  'size 25
        AddVd(TABLES, sheet, sheetOHM, material, counter, 1.22, 0.15)  'size 35
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.91, 0.145)  'size 50
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.62, 0.14)  'size 70
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.47, 0.135)  'size 95
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.37, 0.135)  'size 120
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.29, 0.13)  'size 150
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.24, 0.13)  'size 185
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.188, 0.13)  'size 240
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.147, 0.125)  'size 300
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.11, 0.135)  'size 400
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.09, 0.135)  'size 500
        AddVd(TABLES, sheet, sheetOHM, material, counter, 0.074, 0.135)  'size 630

        ' Unlike the other entries, this is a typed Dictionary keyed by Double, so integer sizes
        ' such as 35 become 35.0 keys. It holds only the 12 sizes of "1/1/1", so a lookup for
        ' sizes 4 to 25 finds no key. Its values mostly equal the first AddVd value for "1/1/1"
        ' but differ at some sizes, for example 1.42 against 1.44 at size 35.
        Dim thsh2 As New Dictionary(Of Double, Double)
        TABLES.Add(sheetOHM & "_DC", thsh2)
        thsh2.Add(35, 1.42)
        thsh2.Add(50, 1.0)
        thsh2.Add(70, 0.71)
        thsh2.Add(95, 0.54)
        thsh2.Add(120, 0.42)
        thsh2.Add(150, 0.34)
        thsh2.Add(185, 0.27)
        thsh2.Add(240, 0.21)
        thsh2.Add(300, 0.167)
        thsh2.Add(400, 0.127)
        thsh2.Add(500, 0.1)
        thsh2.Add(630, 0.074)


        ' The constant result tells callers nothing about which tables were added; a failure shows
        ' up only as an exception from Add.
        Return 0
    End Function

End Module
