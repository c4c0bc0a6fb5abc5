Partial Module load_cables_other

    ''' <summary>
    ''' Fills TABLES with the size, current rating and voltage-drop tables for this cable under
    ''' three fixed keys, and returns 0 once every Add has succeeded.
    ''' </summary>
    Friend Function load_tablesBS6883_658TQ_S(ByVal TABLES As Hashtable)
        Dim StandardName As String = "BS6883-658TQ_S_A"
        Dim StandardNameDC As String = "BS6883-658TQ_S_B"
        ' Hashtable.Add throws if the key is already present, so this function can run only once
        ' per TABLES instance; a second call throws here.
        TABLES.Add(StandardName, New Hashtable) 'Add Major Table
        TABLES.Add(StandardNameDC, New Hashtable)
        Dim i As Integer = 0
        Dim key As String = "1/1/1"
        ' Hashtable items come back as Object, so these add and item calls are late-bound and need
        ' Option Strict Off.
        TABLES.Item(StandardName).add(key, New ArrayList) 'Add Minor Table
        ' Whole sizes are stored as boxed Integer and 1.5 as boxed Double; IndexOf or Contains
        ' with a Double such as 4.0 will not find the Integer 4, so lookups must compare the
        ' values numerically.
        TABLES.Item(StandardName).item(key).add(1) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(1.5) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(2.5) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(4) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(6) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(10) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(16) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(25) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(35) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(50) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(70) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(95) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(120) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(150) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(185) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(240) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(300) 'Add Conductor Size in mm2

        'Current Carrying Capcity Single Phase
        i = 0
        ' The 17 values pair by position with the 17 sizes above, so adding or removing a size
        ' means changing every series in this function and the DC dictionary too.
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 18)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 23)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 30)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 40)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 52)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 72)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 96)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 127)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 157)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 196)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 242)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 293)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 339)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 389)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 444)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 522)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 601)

        'Voltage drop Single Phase
        i = 0
        ' The last argument is the circuit factor: 2 for single phase here and Math.Sqrt(3), about
        ' 1.732, for three phase below, while the listed figure per size is the same in both
        ' tables.
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 25.572, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 17.517, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 9.666, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 6.009, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 3.976, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 2.353, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 1.483, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.938, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.676, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.5, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.345, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.249, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.197, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.161, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.128, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.097, 0, 2)
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.078, 0, 2)

        'Three Phase
        key = "1/2/3"
        TABLES.Item(StandardName).add(key, New ArrayList) 'Add Minor Table
        TABLES.Item(StandardName).item(key).add(1) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(1.5) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(2.5) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(4) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(6) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(10) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(16) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(25) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(35) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(50) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(70) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(95) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(120) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(150) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(185) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(240) 'Add Conductor Size in mm2
        TABLES.Item(StandardName).item(key).add(300) 'Add Conductor Size in mm2

        'Current Carrying Capcity Three Phase
        i = 0
        ' Three-phase ratings repeat the single-phase list value for value; if one list is edited
        ' the other has to be edited to match.
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 18)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 23)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 30)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 40)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 52)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 72)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 96)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 127)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 157)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 196)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 242)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 293)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 339)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 389)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 444)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 522)
        load_data_tables17.AddIt(TABLES, StandardName, StandardNameDC, key, i, 601)

        'Voltage Drop Three Phases
        i = 0
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 25.572, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 17.517, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 9.666, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 6.009, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 3.976, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 2.353, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 1.483, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.938, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.676, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.5, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.345, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.249, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.197, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.161, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.128, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.097, 0, Math.Sqrt(3))
        load_data_tables17.AddVdOther(TABLES, StandardName, StandardNameDC, key, i, 0.078, 0, Math.Sqrt(3))

        'Voltage Drop DC
        Dim CcblDc As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled; TABLES holds the same object, so the
        ' entries added below are visible through it. Keys are Doubles, so lookups must use the
        ' exact sizes listed here, and Dictionary.Add throws on a repeated size.
        TABLES.Add("BS6883-658TQ_S_B_DC", CcblDc)
        ' Each DC figure is exactly twice the single-phase figure for the same size, e.g. 1 mm2:
        ' 25.572 x 2 = 51.144 and 50 mm2: 0.5 x 2 = 1, so a change to one table must be repeated
        ' in the other.
        CcblDc.Add(1, 51.144)
        CcblDc.Add(1.5, 35.034)
        CcblDc.Add(2.5, 19.332)
        CcblDc.Add(4, 12.018)
        CcblDc.Add(6, 7.952)
        CcblDc.Add(10, 4.706)
        CcblDc.Add(16, 2.966)
        CcblDc.Add(25, 1.876)
        CcblDc.Add(35, 1.352)
        CcblDc.Add(50, 1)
        CcblDc.Add(70, 0.69)
        CcblDc.Add(95, 0.498)
        CcblDc.Add(120, 0.394)
        CcblDc.Add(150, 0.322)
        CcblDc.Add(185, 0.256)
        CcblDc.Add(240, 0.194)
        CcblDc.Add(300, 0.156)
        Return 0
    End Function


End Module
