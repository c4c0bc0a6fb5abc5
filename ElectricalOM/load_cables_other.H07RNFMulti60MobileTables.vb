' Fills a caller-supplied Hashtable with lookup data for one rubber cable family, under two named
' entries plus a separate DC dictionary. For each of two section keys it first writes an ordered
' list of 17 conductor sizes into entry A. It then passes one value per size to AddIt and one per
' size to AddVdOther, in the same order as the size list. The two keys share the same size list
' and the same AddVdOther base values, but differ in the AddIt figures and in the last factor
' passed to AddVdOther. The function can run only once per table set, since every top-level key is
' added with Hashtable.Add.
Partial Module load_cables_other

#Region "Mobile Rubber Cables"

    ''' <summary>
    ''' TABLES is changed in place, and the returned value carries no information, so callers use
    ''' this only for its effect on TABLES. Entries come back as Object, so the nested .add and
    ''' .item calls below are late bound and resolve at run time.
    ''' </summary>
    Friend Function load_tablesH07RN_F_M_60_Mobile(ByVal TABLES As Hashtable) As Object
        Dim ItemNameA As String, ItemNameB As String, ItemSection As String, sectionIndex As Integer
        ' These two strings are the top-level keys. Entry A receives the size lists here, while
        ' entry B is created empty and is only handed to the load_data_tables17 helpers.
        ItemNameA = "H07RN-F-M-M-60_A"
        ItemNameB = "H07RN-F-M-M-60_B"
        ' Hashtable.Add throws ArgumentException if the key already exists. Calling this twice on
        ' the same TABLES, or after another loader used these names, therefore fails here before
        ' any data is written.
        TABLES.Add(ItemNameA, New Hashtable)
        TABLES.Add(ItemNameB, New Hashtable)
        sectionIndex = 0
        ' The section key names the sub-table inside entry A; its trailing comment marks the 1KV
        ' set.
        ItemSection = "1/1/1" '1KV
        ' The ArrayList must exist before the sizes are appended, and it must be filled before the
        ' AddIt calls that receive the same ItemSection.
        TABLES.Item(ItemNameA).add(ItemSection, New ArrayList)
        ' Whole-number literals are stored as boxed Integer, while 1.5 and 2.5 are stored as
        ' Double, so code reading this list gets mixed numeric types. The 17 sizes ascend from 1
        ' to 300.
        TABLES(ItemNameA).item(ItemSection).add(1)
        TABLES(ItemNameA).item(ItemSection).add(1.5)
        TABLES(ItemNameA).item(ItemSection).add(2.5)
        TABLES(ItemNameA).item(ItemSection).add(4)
        TABLES(ItemNameA).item(ItemSection).add(6)
        TABLES(ItemNameA).item(ItemSection).add(10)
        TABLES(ItemNameA).item(ItemSection).add(16)
        TABLES(ItemNameA).item(ItemSection).add(25)
        TABLES(ItemNameA).item(ItemSection).add(35)
        TABLES(ItemNameA).item(ItemSection).add(50)
        TABLES(ItemNameA).item(ItemSection).add(70)
        TABLES(ItemNameA).item(ItemSection).add(95)
        TABLES(ItemNameA).item(ItemSection).add(120)
        TABLES(ItemNameA).item(ItemSection).add(150)
        TABLES(ItemNameA).item(ItemSection).add(185)
        TABLES(ItemNameA).item(ItemSection).add(240)
        TABLES(ItemNameA).item(ItemSection).add(300)
        ' Each series of helper calls starts with sectionIndex at zero. The values below are
        ' written in the same order as the 17 sizes, one per size: 10 lines up with size 1 and 450
        ' with size 300. Adding or removing a size therefore means editing the size list, the
        ' AddIt list and the AddVdOther list together.
        sectionIndex = 0
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 10)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 16)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 20)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 29)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 36)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 51)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 67)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 89)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 110)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 138)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 172)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 204)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 238)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 273)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 309)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 365)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 450)
        'Vd values for 1KV
        sectionIndex = 0
        ' All 17 calls pass the same last two arguments, 0 and 2. Only the base value changes,
        ' falling from 22.604 at size 1 to 0.074 at size 300.
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 22.604, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 15.417, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 9.25, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 5.738, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 3.825, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 2.214, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 1.403, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.904, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.642, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.447, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.315, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.239, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.187, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.15, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.123, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.093, 0, 2)
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.074, 0, 2)
        ' ItemSection is overwritten here, so the list and all helper calls that follow write
        ' under "1/2/3" with the same 17 sizes.
        ItemSection = "1/2/3" '3KV
        TABLES.Item(ItemNameA).add(ItemSection, New ArrayList)
        TABLES(ItemNameA).item(ItemSection).add(1)
        TABLES(ItemNameA).item(ItemSection).add(1.5)
        TABLES(ItemNameA).item(ItemSection).add(2.5)
        TABLES(ItemNameA).item(ItemSection).add(4)
        TABLES(ItemNameA).item(ItemSection).add(6)
        TABLES(ItemNameA).item(ItemSection).add(10)
        TABLES(ItemNameA).item(ItemSection).add(16)
        TABLES(ItemNameA).item(ItemSection).add(25)
        TABLES(ItemNameA).item(ItemSection).add(35)
        TABLES(ItemNameA).item(ItemSection).add(50)
        TABLES(ItemNameA).item(ItemSection).add(70)
        TABLES(ItemNameA).item(ItemSection).add(95)
        TABLES(ItemNameA).item(ItemSection).add(120)
        TABLES(ItemNameA).item(ItemSection).add(150)
        TABLES(ItemNameA).item(ItemSection).add(185)
        TABLES(ItemNameA).item(ItemSection).add(240)
        TABLES(ItemNameA).item(ItemSection).add(300)
        ' The AddIt figures for this key run slightly above the 1KV ones, for example 29 becomes
        ' 30 for size 4 and 450 becomes 460 for size 300.
        sectionIndex = 0
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 10)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 16)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 20)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 30)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 37)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 52)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 69)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 92)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 114)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 143)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 178)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 210)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 246)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 282)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 319)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 377)
        load_data_tables17.AddIt(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 460)
        'Vd values for 3KV
        sectionIndex = 0
        ' The base values repeat the 1KV series exactly. Only the last argument changes, from 2 to
        ' Math.Sqrt(3), about 1.732.
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 22.604, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 15.417, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 9.25, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 5.738, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 3.825, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 2.214, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 1.403, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.904, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.642, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.447, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.315, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.239, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.187, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.15, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.123, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.093, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, ItemNameA, ItemNameB, ItemSection, sectionIndex, 0.074, 0, Math.Sqrt(3))
        'DC
        Dim useDc As New Dictionary(Of Double, Double)
        ' Storing the dictionary before filling it works because Dictionary is a reference type,
        ' so TABLES holds the same object that the following Add calls fill. This Add also throws
        ' if the key is already present.
        TABLES.Add("H07RN-F-M-M-60_B_DC", useDc)
        ' Integer keys such as 1 widen to Double, so they match lookups by 1.0. Each DC value is
        ' twice the matching AddVdOther base value, for example 22.604 × 2 = 45.208 for size 1 and
        ' 0.074 × 2 = 0.148 for size 300. Dictionary.Add throws on a duplicate size.
        useDc.Add(1, 45.208)
        useDc.Add(1.5, 30.834)
        useDc.Add(2.5, 18.5)
        useDc.Add(4, 11.476)
        useDc.Add(6, 7.65)
        useDc.Add(10, 4.428)
        useDc.Add(16, 2.806)
        useDc.Add(25, 1.808)
        useDc.Add(35, 1.284)
        useDc.Add(50, 0.894)
        useDc.Add(70, 0.63)
        useDc.Add(95, 0.478)
        useDc.Add(120, 0.374)
        useDc.Add(150, 0.3)
        useDc.Add(185, 0.246)
        useDc.Add(240, 0.186)
        useDc.Add(300, 0.148)
        ' A boxed Integer 0 is returned whatever was loaded, so it cannot signal success or
        ' failure.
        Return 0
    End Function

#End Region

End Module
