''' <summary>
''' Builds lookup tables for the NAYY_M cable family inside a Hashtable supplied by the caller,
''' which this one function fills and then returns 0. Two sub-tables, keyed "NAYY_M_A" and
''' "NAYY_M_B", are created first. Under the A table, four arrangement keys each get an ordered list
''' of ten cross-sections. For each key, the helpers AddIt and AddVdOther are then given ten values
''' in the same order, sharing the running counter i and both sub-tables. A separate
''' Double-to-Double dictionary keyed "NAYY_M_B_DC" is stored last. Every key is inserted with Add,
''' so the function can run only once per Hashtable.
''' </summary>
Module load_cables_other
    ''' <summary>
    ''' The results live only in TABLES, which must be non-null and must not already hold any of the
    ''' keys added here. The Object return is a constant 0 and carries no data.
    ''' </summary>
    Friend Function load_tablesNAYY_M_J_O(ByVal TABLES As Hashtable) As Object
        Dim MATER_A, MATER_B As String

        ' Both material keys are passed to every helper call below, so renaming them changes every
        ' entry this function writes.
        MATER_A = "NAYY_M_A"
        MATER_B = "NAYY_M_B"
        'A
        TABLES.Add(MATER_A, New Hashtable)
        'Β
        TABLES.Add(MATER_B, New Hashtable)


        ' i is handed to each AddIt and AddVdOther call and is set back to 0 before every run of
        ' ten calls, so each run starts from zero no matter where the previous run left it.
        Dim i As Integer
        i = 0

        '****************************************************************************************
        '                   ΩΣ 1 KV
        '****************************************************************************************
        '                   1 AGΩΓΟΣ
        Dim curr_table As String
        ' Key for the first arrangement, which the existing comments place under the 1 kV group
        ' with one conductor.
        curr_table = "1/1/1"
        ' The sub-tables come out of a Hashtable as Object, so these .add and .item calls are
        ' late-bound and need Option Strict Off. A second Add of the same curr_table throws
        ' ArgumentException.
        TABLES(MATER_A).add(curr_table, New ArrayList)
        '               16
        TABLES(MATER_A).item(curr_table).add(16)
        '                       25
        TABLES(MATER_A).item(curr_table).add(25)
        '                               35
        TABLES(MATER_A).item(curr_table).add(35)
        '                                       50
        TABLES(MATER_A).item(curr_table).add(50)
        '                                               70
        TABLES(MATER_A).item(curr_table).add(70)
        '                                                       95
        TABLES(MATER_A).item(curr_table).add(95)
        '                                                               120
        TABLES(MATER_A).item(curr_table).add(120)
        '                                                               150
        TABLES(MATER_A).item(curr_table).add(150)
        ' The list ends at 240 with ten entries in ascending order. The literals are stored as
        ' boxed Integer, while NAYY_M_B_DC below uses Double keys for the same numbers, so a
        ' search in this list must use an Integer value: 16.0 as a Double does not equal the boxed
        ' 16.
        TABLES(MATER_A).item(curr_table).add(185)
        TABLES(MATER_A).item(curr_table).add(240)

        'adding
        i = 0
        ' Ten calls, matching the ten cross-sections above in count and order, from 50 for size 16
        ' up to 338 for size 240, rising at every step.
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 50)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 82)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 100)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 119)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 152)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 186)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 216)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 246)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 285)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 338)
        'v,d
        i = 0
        ' Each call passes a per-size value, then 0, then a factor of 2 for this one-conductor
        ' key. The first numbers are exactly half the NAYY_M_B_DC values at the end, for example
        ' 1.9 against 3.8 for size 16.
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.9, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.2, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.869, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.641, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.443, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.32, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.253, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.206, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.164, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.125, 0, 2)
        '*************************************************************
        '                   3 AGΩΓΟΙ
        curr_table = "1/2/3"
        TABLES(MATER_A).add(curr_table, New ArrayList)
        '               16
        TABLES(MATER_A).item(curr_table).add(16)
        '                       25
        TABLES(MATER_A).item(curr_table).add(25)
        '                               35
        TABLES(MATER_A).item(curr_table).add(35)
        '                                       50
        TABLES(MATER_A).item(curr_table).add(50)
        '                                               70
        TABLES(MATER_A).item(curr_table).add(70)
        '                                                       95
        TABLES(MATER_A).item(curr_table).add(95)
        '                                                               120
        TABLES(MATER_A).item(curr_table).add(120)
        '                                                               150
        TABLES(MATER_A).item(curr_table).add(150)
        TABLES(MATER_A).item(curr_table).add(185)
        TABLES(MATER_A).item(curr_table).add(240)

        'adding
        i = 0
        ' Same ten values as for key "1/1/1", so at this step only the key differs.
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 50)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 82)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 100)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 119)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 152)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 186)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 216)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 246)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 285)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 338)
        'v,d
        i = 0
        ' The three-conductor keys pass System.Math.Sqrt(3), about 1.732, in place of the factor 2
        ' used by the one-conductor keys, and the other arguments stay the same. Sqrt is
        ' recomputed for each call and gives the same value every time.
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.9, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.2, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.869, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.641, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.443, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.32, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.253, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.206, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.164, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.125, 0, System.Math.Sqrt(3))

        '****************************************************************************************
        '                   ΩΣ 20 KV
        '****************************************************************************************

        '*************************************************************
        '                   1 AGΩΓΟΣ
        i = 0
        ' Keys of the second group begin with "22", so code reading TABLES must use "22/1/1"
        ' exactly as written here.
        curr_table = "22/1/1"
        TABLES(MATER_A).add(curr_table, New ArrayList)
        '               16
        TABLES(MATER_A).item(curr_table).add(16)
        '                       25
        TABLES(MATER_A).item(curr_table).add(25)
        '                               35
        TABLES(MATER_A).item(curr_table).add(35)
        '                                       50
        TABLES(MATER_A).item(curr_table).add(50)
        '                                               70
        TABLES(MATER_A).item(curr_table).add(70)
        '                                                       95
        TABLES(MATER_A).item(curr_table).add(95)
        '                                                               120
        TABLES(MATER_A).item(curr_table).add(120)
        '                                                               150
        TABLES(MATER_A).item(curr_table).add(150)
        TABLES(MATER_A).item(curr_table).add(185)
        TABLES(MATER_A).item(curr_table).add(240)

        'adding
        i = 0
        ' This group passes larger values than the 1 kV keys for every size, for example 63
        ' instead of 50 for size 16 and 364 instead of 338 for size 240.
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 63)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 102)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 123)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 144)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 179)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 215)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 245)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 275)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 313)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 364)
        'v,d
        i = 0
        ' These arguments repeat the 1 kV one-conductor run exactly, so only the AddIt values tell
        ' this key apart from "1/1/1".
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.9, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.2, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.869, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.641, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.443, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.32, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.253, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.206, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.164, 0, 2)
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.125, 0, 2)

        '*************************************************************
        '                   3 AGΩΓΟΙ
        curr_table = "22/2/3"
        TABLES(MATER_A).add(curr_table, New ArrayList)
        '               16
        TABLES(MATER_A).item(curr_table).add(16)
        '                       25
        TABLES(MATER_A).item(curr_table).add(25)
        '                               35
        TABLES(MATER_A).item(curr_table).add(35)
        '                                       50
        TABLES(MATER_A).item(curr_table).add(50)
        '                                               70
        TABLES(MATER_A).item(curr_table).add(70)
        '                                                       95
        TABLES(MATER_A).item(curr_table).add(95)
        '                                                               120
        TABLES(MATER_A).item(curr_table).add(120)
        '                                                               150
        TABLES(MATER_A).item(curr_table).add(150)
        TABLES(MATER_A).item(curr_table).add(185)
        TABLES(MATER_A).item(curr_table).add(240)

        'adding
        i = 0
        ' Identical to the "22/1/1" values. As in the 1 kV group, the one- and three-conductor
        ' keys differ only in the factor passed to AddVdOther.
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 63)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 102)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 123)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 144)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 179)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 215)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 245)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 275)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 313)
        AddIt(TABLES, MATER_A, MATER_B, curr_table, i, 364)
        'v,d
        i = 0
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.9, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 1.2, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.869, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.641, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.443, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.32, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.253, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.206, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.164, 0, System.Math.Sqrt(3))
        AddVdOther(TABLES, MATER_A, MATER_B, curr_table, i, 0.125, 0, System.Math.Sqrt(3))

        ' Maps each of the ten cross-sections to a value that is exactly twice the first number
        ' given to AddVdOther for the same size, for example 70 maps to 0.886, which is 2 × 0.443.
        Dim mat_b_dc As Dictionary(Of Double, Double)
        mat_b_dc = New Dictionary(Of Double, Double)

        ' The dictionary is stored before it is filled. This works because TABLES keeps a
        ' reference to the same object, so the Adds below show through it. Adding a key that
        ' already exists, here or in TABLES, throws.
        TABLES.Add("NAYY_M_B_DC", mat_b_dc)
        ' Integer literals widen to Double keys, so a lookup with 16 or with 16.0 finds this
        ' entry.
        mat_b_dc.Add(16, 3.8)
        mat_b_dc.Add(25, 2.4)
        mat_b_dc.Add(35, 1.738)
        mat_b_dc.Add(50, 1.282)
        mat_b_dc.Add(70, 0.886)
        mat_b_dc.Add(95, 0.64)
        mat_b_dc.Add(120, 0.506)
        mat_b_dc.Add(150, 0.412)
        mat_b_dc.Add(185, 0.328)
        mat_b_dc.Add(240, 0.25)

        ' Always 0, and reached only when no call above threw. A duplicate key ends the function
        ' with an exception instead.
        Return 0
    End Function

End Module
