' Fills a caller-supplied Hashtable with two nested lookup tables for the keys "N2XHM_A" and
' "N2XHM_B", covering four type keys. For each type key, the function first writes a list of sizes
' into the first table. It then makes one AddIt call per size, and then one AddVdOther call per
' size. Every call passes both table names, the type key and count1, so the helpers in
' load_data_tables17 work against the same nested structure. count1 is set to zero before each
' run. The order is fixed: sizes, then AddIt values, then AddVdOther values.
Imports ElectricalOM.limits_text
Imports ElectricalOM.TypicalLVLines
Imports ElectricalOM.TypicalLVLines_NU
Imports ElectricalOM.TypicalMVLines
Imports ElectricalOM.TypicalMVLinesNU
Imports DevExpress.Data
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraBars
Imports DevExpress.Utils
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Utils.Drawing
Imports ElectricalOM.string_bottom
Imports ElectricalOM.table_7d
Imports ElectricalOM.mdiMain

''' <summary>
''' The module holds only this loader, and the entry keys it writes into TABLES are fixed strings.
''' </summary>
Module load_cables_other


    ''' <summary>
    ''' The function has no As clause, so it returns Object. The nested .add and .item calls go
    ''' through late binding on Object, because Hashtable values are typed as Object, and that only
    ''' compiles with Option Strict Off. TABLES must not already contain either table name, or the
    ''' first Add throws.
    ''' </summary>
    Friend Function load_tablesN2XH_Multicore(TABLES As Hashtable)
        ' This name is the outer key for the table whose entries are size lists keyed by type key.
        Dim table_name_kv As String = "N2XHM_A"
        ' Only an empty Hashtable is created under this name here. This function never writes to
        ' it directly; it only passes the name to each helper call.
        Dim table_name_vd As String = "N2XHM_B"
        ' Hashtable.Add throws ArgumentException on a duplicate key, so running this function
        ' twice against the same TABLES fails at this line instead of overwriting the tables.
        TABLES.Add(table_name_kv, New Hashtable)
        TABLES.Add(table_name_vd, New Hashtable)



        ' count1 is handed to every AddIt and AddVdOther call and is reset to zero before each run
        ' of calls.
        Dim count1 As Integer = 0
        ' Each type key holds three numbers joined by slashes. The keys that end in "/1" get a
        ' last AddVdOther argument of 2, and those ending in "/3" get Math.Sqrt(3.0).
        Dim type_key As String = "1/1/1"
        ' The type key must be registered in the first table before the AddIt and AddVdOther calls
        ' for that key run, since the sizes are written here first.
        TABLES(table_name_kv).add(type_key, New ArrayList())
        ' The list mixes boxed Double values (1.5 and 2.5) with boxed Integer values (4 and up).
        ' Any code that reads or compares these entries sees both types.
        TABLES(table_name_kv).item(type_key).add(1.5)
        TABLES(table_name_kv).item(type_key).add(2.5)
        TABLES(table_name_kv).item(type_key).add(4)
        TABLES(table_name_kv).item(type_key).add(6)
        TABLES(table_name_kv).item(type_key).add(10)
        TABLES(table_name_kv).item(type_key).add(16)
        TABLES(table_name_kv).item(type_key).add(25)
        TABLES(table_name_kv).item(type_key).add(35)
        TABLES(table_name_kv).item(type_key).add(50)
        TABLES(table_name_kv).item(type_key).add(70)
        TABLES(table_name_kv).item(type_key).add(95)
        TABLES(table_name_kv).item(type_key).add(120)
        TABLES(table_name_kv).item(type_key).add(150)
        TABLES(table_name_kv).item(type_key).add(185)
        TABLES(table_name_kv).item(type_key).add(240)
        TABLES(table_name_kv).item(type_key).add(300)
        ' This key ends with 17 sizes, from 1.5 to 400, and the run below makes exactly 17 AddIt
        ' calls, one per size in the same order.
        TABLES(table_name_kv).item(type_key).add(400)



        'add aaa
        count1 = 0
        ' The AddIt values follow the size list position by position, so 24.0 pairs with 1.5 and
        ' 746.0 pairs with 400. Adding or removing a size means changing this run too.
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 24.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 32.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 42.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 53.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 73.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 96.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 130.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 160.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 195.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 247.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 305.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 355.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 407.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 469.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 551.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 638.0)
        ' The last AddIt value, 746.0, closes the run and matches the seventeenth size, 400.
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 746.0)

        'vd
        count1 = 0
        ' The AddVdOther values fall as the size rises, from 15.471 for 1.5 down to 0.06 for 400.
        ' Each call passes 0 as the second-to-last argument and 2 as the last.
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 15.471, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 9.474, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 5.894, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 3.938, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 2.344, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 1.47, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.93, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.67, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.495, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.343, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.247, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.196, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.159, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.127, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.096, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.077, 0, 2)
        ' The seventeenth AddVdOther call pairs 0.06 with the last size, 400, which keeps this run
        ' the same length as the size list.
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.06, 0, 2)


        ' This key reuses the 1/1/1 sizes and AddIt values unchanged. Only the last AddVdOther
        ' argument differs: Math.Sqrt(3.0), about 1.732, in place of 2.
        type_key = "1/2/3"
        TABLES(table_name_kv).add(type_key, New ArrayList())
        ' The size list repeats the 1/1/1 list from 1.5 to 400, so its count, 17, matches the
        ' AddIt and AddVdOther runs below.
        TABLES(table_name_kv).item(type_key).add(1.5)
        TABLES(table_name_kv).item(type_key).add(2.5)
        TABLES(table_name_kv).item(type_key).add(4)
        TABLES(table_name_kv).item(type_key).add(6)
        TABLES(table_name_kv).item(type_key).add(10)
        TABLES(table_name_kv).item(type_key).add(16)
        TABLES(table_name_kv).item(type_key).add(25)
        TABLES(table_name_kv).item(type_key).add(35)
        TABLES(table_name_kv).item(type_key).add(50)
        TABLES(table_name_kv).item(type_key).add(70)
        TABLES(table_name_kv).item(type_key).add(95)
        TABLES(table_name_kv).item(type_key).add(120)
        TABLES(table_name_kv).item(type_key).add(150)
        TABLES(table_name_kv).item(type_key).add(185)
        TABLES(table_name_kv).item(type_key).add(240)
        TABLES(table_name_kv).item(type_key).add(300)
        TABLES(table_name_kv).item(type_key).add(400)



        'add aaa
        count1 = 0
        ' These 17 values match the 1/1/1 run value for value, from 24.0 up to 746.0.
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 24.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 32.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 42.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 53.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 73.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 96.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 130.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 160.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 195.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 247.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 305.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 355.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 407.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 469.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 551.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 638.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 746.0)


        'vd
        count1 = 0
        ' Math.Sqrt(3.0) is evaluated again on every call; the result is the same each time. The
        ' first arguments match the 1/1/1 vd run, from 15.471 to 0.06.
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 15.471, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 9.474, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 5.894, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 3.938, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 2.344, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 1.47, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.93, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.67, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.495, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.343, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.247, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.196, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.159, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.127, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.096, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.077, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.06, 0, Math.Sqrt(3.0))


        ' This key starts at size 4 and ends at 300, so it has 14 sizes. Its AddIt and AddVdOther
        ' runs are each 14 calls long.
        type_key = "24/1/1"
        TABLES(table_name_kv).add(type_key, New ArrayList())
        ' Sizes 1.5, 2.5 and 400 are absent for this key, so no table entries exist for them under
        ' 24/1/1 or 24/2/3.
        TABLES(table_name_kv).item(type_key).add(4)
        TABLES(table_name_kv).item(type_key).add(6)
        TABLES(table_name_kv).item(type_key).add(10)
        TABLES(table_name_kv).item(type_key).add(16)
        TABLES(table_name_kv).item(type_key).add(25)
        TABLES(table_name_kv).item(type_key).add(35)
        TABLES(table_name_kv).item(type_key).add(50)
        TABLES(table_name_kv).item(type_key).add(70)
        TABLES(table_name_kv).item(type_key).add(95)
        TABLES(table_name_kv).item(type_key).add(120)
        TABLES(table_name_kv).item(type_key).add(150)
        TABLES(table_name_kv).item(type_key).add(185)
        TABLES(table_name_kv).item(type_key).add(240)
        TABLES(table_name_kv).item(type_key).add(300)

        'add aaa
        count1 = 0
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 43.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 53.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 71.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 91.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 116.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 139.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 164.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 203.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 239.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 271.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 306.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 343.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 395.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 446.0)
        'vd
        count1 = 0
        ' The vd run starts at 5.894, the same value that 1/1/1 pairs with size 4, and ends at
        ' 0.077, the value 1/1/1 pairs with 300. The first argument for a given size is the same
        ' across all four keys.
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 5.894, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 3.938, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 2.344, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 1.47, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.93, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.67, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.495, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.343, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.247, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.196, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.159, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.127, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.096, 0, 2)
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.077, 0, 2)

        ' This key has the same 14 sizes as 24/1/1, but its AddIt values are lower, and its last
        ' AddVdOther argument is Math.Sqrt(3.0) instead of 2.
        type_key = "24/2/3"
        TABLES(table_name_kv).add(type_key, New ArrayList())
        TABLES(table_name_kv).item(type_key).add(4)
        TABLES(table_name_kv).item(type_key).add(6)
        TABLES(table_name_kv).item(type_key).add(10)
        TABLES(table_name_kv).item(type_key).add(16)
        TABLES(table_name_kv).item(type_key).add(25)
        TABLES(table_name_kv).item(type_key).add(35)
        TABLES(table_name_kv).item(type_key).add(50)
        TABLES(table_name_kv).item(type_key).add(70)
        TABLES(table_name_kv).item(type_key).add(95)
        TABLES(table_name_kv).item(type_key).add(120)
        TABLES(table_name_kv).item(type_key).add(150)
        TABLES(table_name_kv).item(type_key).add(185)
        TABLES(table_name_kv).item(type_key).add(240)
        TABLES(table_name_kv).item(type_key).add(300)


        'add aaa
        count1 = 0
        ' Each value is below its 24/1/1 counterpart. For example, size 4 gets 36.0 against 43.0,
        ' and size 300 gets 365.0 against 446.0.
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 36.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 44.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 58.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 75.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 96.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 115.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 135.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 167.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 197.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 223.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 251.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 281.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 324.0)
        load_data_tables17.AddIt(TABLES, table_name_kv, table_name_vd, type_key, count1, 365.0)
        'vd
        count1 = 0
        ' The first arguments repeat the 24/1/1 run from 5.894 to 0.077, and the last argument
        ' switches to Math.Sqrt(3.0), the same change that separates 1/2/3 from 1/1/1.
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 5.894, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 3.938, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 2.344, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 1.47, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.93, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.67, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.495, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.343, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.247, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.196, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.159, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.127, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.096, 0, Math.Sqrt(3.0))
        load_data_tables17.AddVdOther(TABLES, table_name_kv, table_name_vd, type_key, count1, 0.077, 0, Math.Sqrt(3.0))

        ' The return value is always 0, whether or not the helper calls changed anything. Callers
        ' can only learn of failure through an exception, such as a duplicate key in Add.
        Return 0
    End Function


End Module
