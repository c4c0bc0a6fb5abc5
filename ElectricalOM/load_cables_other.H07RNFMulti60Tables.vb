' Fills a caller-supplied Hashtable with lookup data for one cable family, stored under three
' fixed names. It first creates two inner Hashtables. For each of the keys "1/1/1" and "1/2/3", it
' puts an ArrayList of seventeen sizes from 1 to 300 in the first inner table. It then makes two
' runs of seventeen calls into load_data_tables17, first AddIt and then AddVdOther, passing both
' table names, the key and the shared sectionIndex. Last, it stores a Dictionary keyed by the same
' seventeen sizes under a third name.
Partial Module load_cables_other
    ''' <summary>
    ''' With no As clause the function returns Object, and the value is always 0 with no status in
    ''' it. TABLES is changed in place. Hashtable.Add throws ArgumentException on a duplicate key,
    ''' so a second call on the same TABLES fails at the first Add.
    ''' </summary>
    Friend Function load_tablesH07RN_F_M_60(ByVal TABLES As Hashtable)
        ' Both names are passed to every AddIt and AddVdOther call below, and the DC dictionary
        ' name at the end is the second name followed by "_DC".
        Dim _table_name_A1 As String = "H07RN-F-M-60_A"
        Dim _table_name_B1 As String = "H07RN-F-M-60_B"
        ' Creating both inner tables here is what lets TABLES(_table_name_A1).add below work. A
        ' missing Hashtable key yields Nothing, and the late-bound call on it would throw. These
        ' .add and .item calls are late-bound, so they need Option Strict off.
        TABLES.Add(_table_name_A1, New Hashtable)
        TABLES.Add(_table_name_B1, New Hashtable)

        ' One counter serves all four runs. Each run is seventeen calls long, matching the
        ' seventeen sizes listed for its key.
        Dim sectionIndex As Integer = 0
        ' current_key is reused for both keys, so every call between one assignment and the next
        ' works on that key's rows.
        Dim current_key As String

        current_key = "1/1/1"
        ' Hashtable.Add throws if this key is already in the inner table. The list holds seventeen
        ' ascending sizes, 1 through 300, the same sequence as the DC dictionary keys at the end.
        TABLES(_table_name_A1).add(current_key, New ArrayList)
        TABLES(_table_name_A1).item(current_key).add(1)
        TABLES(_table_name_A1).item(current_key).add(1.5)
        TABLES(_table_name_A1).item(current_key).add(2.5)
        TABLES(_table_name_A1).item(current_key).add(4)
        TABLES(_table_name_A1).item(current_key).add(6)
        TABLES(_table_name_A1).item(current_key).add(10)
        TABLES(_table_name_A1).item(current_key).add(16)
        TABLES(_table_name_A1).item(current_key).add(25)
        TABLES(_table_name_A1).item(current_key).add(35)
        TABLES(_table_name_A1).item(current_key).add(50)
        TABLES(_table_name_A1).item(current_key).add(70)
        TABLES(_table_name_A1).item(current_key).add(95)
        TABLES(_table_name_A1).item(current_key).add(120)
        TABLES(_table_name_A1).item(current_key).add(150)
        TABLES(_table_name_A1).item(current_key).add(185)
        TABLES(_table_name_A1).item(current_key).add(240)
        TABLES(_table_name_A1).item(current_key).add(300)

        ' sectionIndex goes back to zero before each run of calls, so each run starts again at the
        ' first size.
        sectionIndex = 0
        ' The values are listed in the same order as the sizes above: 15.5 for size 1 through 509
        ' for size 300. Dropping or reordering a call shifts every later value against the sizes.
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 15.5)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 19.5)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 26)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 35)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 44)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 62)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 82)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 109)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 135)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 169)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 211)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 250)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 292)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 335)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 378)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 447)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 509)

        ' sectionIndex is reset again because the voltage-drop run walks the same seventeen sizes.
        sectionIndex = 0
        ' Every call in this run passes 0 and 2 as its last two arguments. Only the first value
        ' varies, falling from 22.604 for size 1 to 0.074 for size 300, in the same order as the
        ' size list.
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 22.604, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 15.417, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 9.25, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 5.738, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 3.825, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 2.214, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 1.403, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.904, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.642, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.447, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.315, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.239, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.187, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.15, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.123, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.093, 0, 2)
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.074, 0, 2)

        ' The second key repeats the same seventeen sizes. Hashtable.Add would throw here if this
        ' key equalled the first.
        current_key = "1/2/3"
        TABLES(_table_name_A1).add(current_key, New ArrayList)
        TABLES(_table_name_A1).item(current_key).add(1)
        TABLES(_table_name_A1).item(current_key).add(1.5)
        TABLES(_table_name_A1).item(current_key).add(2.5)
        TABLES(_table_name_A1).item(current_key).add(4)
        TABLES(_table_name_A1).item(current_key).add(6)
        TABLES(_table_name_A1).item(current_key).add(10)
        TABLES(_table_name_A1).item(current_key).add(16)
        TABLES(_table_name_A1).item(current_key).add(25)
        TABLES(_table_name_A1).item(current_key).add(35)
        TABLES(_table_name_A1).item(current_key).add(50)
        TABLES(_table_name_A1).item(current_key).add(70)
        TABLES(_table_name_A1).item(current_key).add(95)
        TABLES(_table_name_A1).item(current_key).add(120)
        TABLES(_table_name_A1).item(current_key).add(150)
        TABLES(_table_name_A1).item(current_key).add(185)
        TABLES(_table_name_A1).item(current_key).add(240)
        TABLES(_table_name_A1).item(current_key).add(300)

        sectionIndex = 0
        ' At every size these values are below the first key's, for example 13 against 15.5 for
        ' size 1 and 430 against 509 for size 300. They keep the order of the size list.
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 13)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 16)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 22)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 30)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 37)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 52)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 69)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 92)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 114)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 143)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 178)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 210)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 246)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 282)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 319)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 377)
        load_data_tables17.AddIt(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 430)

        sectionIndex = 0
        ' The first arguments repeat the first key's run value for value. Only the last argument
        ' changes, from 2 to Math.Sqrt(3), about 1.732, so the two keys' results here differ only
        ' through that factor.
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 22.604, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 15.417, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 9.25, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 5.738, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 3.825, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 2.214, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 1.403, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.904, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.642, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.447, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.315, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.239, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.187, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.15, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.123, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.093, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, _table_name_A1, _table_name_B1, current_key, sectionIndex, 0.074, 0, Math.Sqrt(3))

        ' Unlike the two Hashtables, this entry is keyed by size as a Double rather than by a key
        ' string. TABLES stores it as Object, so a reader must convert it back to Dictionary(Of
        ' Double, Double) to use it typed.
        Dim DC_table As Dictionary(Of Double, Double)
        DC_table = New Dictionary(Of Double, Double)
        ' The dictionary goes into TABLES before it is filled. TABLES holds a reference to this
        ' same object, so the Adds below are seen through TABLES.
        TABLES.Add("H07RN-F-M-60_B_DC", DC_table)

        ' Each value is twice the first AddVdOther argument for the same size, for example 22.604
        ' × 2 = 45.208 at size 1, 9.25 × 2 = 18.5 at 2.5 and 0.074 × 2 = 0.148 at 300.
        ' Dictionary.Add throws on a repeated key, so each size may appear once.
        DC_table.Add(1.0, 45.208)
        DC_table.Add(1.5, 30.834)
        DC_table.Add(2.5, 18.5)
        DC_table.Add(4.0, 11.476)
        DC_table.Add(6.0, 7.65)
        DC_table.Add(10.0, 4.428)
        DC_table.Add(16.0, 2.806)
        DC_table.Add(25.0, 1.808)
        DC_table.Add(35.0, 1.284)
        DC_table.Add(50.0, 0.894)
        DC_table.Add(70.0, 0.63)
        DC_table.Add(95.0, 0.478)
        DC_table.Add(120.0, 0.374)
        DC_table.Add(150.0, 0.3)
        DC_table.Add(185.0, 0.246)
        DC_table.Add(240.0, 0.186)
        DC_table.Add(300.0, 0.148)

        ' This return is reached only if none of the Adds above threw. The caller gets no other
        ' sign of success.
        Return 0
    End Function

End Module
