' Registers lookup tables for two cable families into a shared Hashtable. Each loader adds an "_A"
' and a "_B" sub-table and fills table A with an ArrayList of values per size key. It then passes
' that size key and a counter to AddIt and to AddVd or AddVdOther, together with TABLES and both
' table names. The counter is reset to 0 before each run of helper calls, and each run makes as
' many calls as the size has A entries. Calls on table entries are late-bound, since Hashtable
' items come back as Object.
Imports DevExpress.Utils
Imports DevExpress.Utils.Extensions
Imports DevExpress.Utils.Text
Imports DevExpress.XtraBars.Docking2010.Customization
Imports DevExpress.XtraEditors
Imports Microsoft.VisualBasic.ApplicationServices
Module load_cables_other
    Function load_tablesSSEN_BWC(ByVal TABLES As Hashtable)
        Dim table_nameA = "SSEN_BWC_A"
        Dim table_nameB = "SSEN_BWC_B"

        ' Hashtable.Add throws on an existing key, so calling this loader twice on the same TABLES
        ' fails here.
        TABLES.Add(table_nameA, New Hashtable)
        TABLES.Add(table_nameB, New Hashtable)

        Dim counter As Integer = 0

        Dim sz = "13/1/1"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        ' Table A entries for a size are added before any helper call for that size.
        TABLES.Item(table_nameA).item(sz).add(70)

        TABLES.Item(table_nameA).item(sz).add(120)
        counter = 0
        ' AddIt values are passed already doubled, so 2 * 141 arrives as 282 and 2 * 199 as 398.
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 141)
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 199)
        counter = 0
        ' For "/1/1" sizes AddVd gets both arguments doubled, e.g. 2 * 0.35 = 0.7 and 2 * 0.14 =
        ' 0.28.
        AddVd(TABLES, table_nameA, table_nameB, sz, counter, 2 * 0.35, 2 * 0.14)
        AddVd(TABLES, table_nameA, table_nameB, sz, counter, 2 * 0.205, 2 * 0.13)

        sz = "13/2/3"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(185)
        TABLES.Item(table_nameA).item(sz).add(300)
        counter = 0
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 422)
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 615)
        counter = 0
        ' For "/2/3" sizes the values go undoubled to AddVdOther, with Math.Sqrt(3), about 1.732,
        ' as an extra last argument.
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 0.126, 0.0725, Math.Sqrt(3))

        sz = "23/1/1"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(70)

        TABLES.Item(table_nameA).item(sz).add(120)
        counter = 0
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 141)
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 199)
        counter = 0
        AddVd(TABLES, table_nameA, table_nameB, sz, counter, 2 * 0.35, 2 * 0.14)
        AddVd(TABLES, table_nameA, table_nameB, sz, counter, 2 * 0.205, 2 * 0.13)

        sz = "23/2/3"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(185)
        TABLES.Item(table_nameA).item(sz).add(300)
        counter = 0
        ' Only the AddIt values differ between the 13, 23 and 24 "/2/3" sizes; the A entries and
        ' AddVdOther arguments repeat unchanged, and the three "/1/1" sizes are identical
        ' throughout.
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 399.5)
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 558.5)
        counter = 0
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 0.126, 0.0725, Math.Sqrt(3))

        sz = "24/1/1"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(70)

        TABLES.Item(table_nameA).item(sz).add(120)
        counter = 0
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 141)
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 199)
        counter = 0
        AddVd(TABLES, table_nameA, table_nameB, sz, counter, 2 * 0.35, 2 * 0.14)
        AddVd(TABLES, table_nameA, table_nameB, sz, counter, 2 * 0.205, 2 * 0.13)

        sz = "24/2/3"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(185)
        TABLES.Item(table_nameA).item(sz).add(300)
        counter = 0
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 319.5)
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 2 * 446.5)
        counter = 0
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 0.205, 0.074, Math.Sqrt(3))
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 0.126, 0.0725, Math.Sqrt(3))

        ' The return value is always 0 and carries no result; all work is done on TABLES.
        Return 0
    End Function

    Function load_tablesBS5308(ByVal TABLES As Hashtable)
        Dim table_nameA = "BS5308_A"
        Dim table_nameB = "BS5308_B"

        TABLES.Add(table_nameA, New Hashtable)
        TABLES.Add(table_nameB, New Hashtable)

        Dim counter As Integer = 0

        Dim sz = "1/1/1"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(0.75)

        counter = 0
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 12)
        counter = 0
        ' The last argument is 2 here and Math.Sqrt(3) for "1/2/3", matching the "/1/1" versus
        ' "/2/3" split in the SSEN tables.
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 31.11, 0, 2)

        sz = "1/2/3"
        TABLES.Item(table_nameA).add(sz, New ArrayList)
        TABLES.Item(table_nameA).item(sz).add(0.75)

        counter = 0
        AddIt(TABLES, table_nameA, table_nameB, sz, counter, 12)
        counter = 0
        AddVdOther(TABLES, table_nameA, table_nameB, sz, counter, 31.11, 0, Math.Sqrt(3))

        Dim bsDC As New Dictionary(Of Double, Double)
        ' The DC table is stored under "BS5308_B_DC" and, unlike the other tables, is a typed
        ' Dictionary rather than a Hashtable.
        TABLES.Add(table_nameB & "_DC", bsDC)
        ' 62.22 is twice the 31.11 passed to AddVdOther above, keyed by the same 0.75 value held
        ' in table A.
        bsDC.Add(0.75, 62.22)

        Return 0
    End Function

End Module
