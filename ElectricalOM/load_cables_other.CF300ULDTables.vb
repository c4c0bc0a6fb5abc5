' Registers the CF300-UL-D cable data in the caller's shared Hashtable of tables, working only by
' side effect on TABLES. The function creates an "_A" and a "_B" Hashtable and fills "_A" with a
' list of twelve cross sections under each case key. It then passes each case's values to AddIt
' and AddVdOther, which receive both table names and the case key. A separate Dictionary keyed by
' cross section is stored under the "_B" name plus "_DC". The function can run only once per
' TABLES instance, because a repeated key makes Add throw.
Partial Module load_cables_other

    ''' <summary>
    ''' TABLES must be non-null and must not yet hold any of the three table names this function
    ''' adds.
    ''' </summary>
    Friend Function load_tables_CF300_UL_D(ByVal TABLES As Hashtable) As Object

#Region "PowerLines"

        Dim table_name_A As String = "CF300-UL-D_A"
        Dim table_name_B As String = "CF300-UL-D_B"
        ' Hashtable.Add throws ArgumentException if either name is already present, so a second
        ' call with the same TABLES fails here before anything else is added.
        TABLES.Add(table_name_A, New Hashtable)
        TABLES.Add(table_name_B, New Hashtable)
        Dim index_j As Integer = 0

        Dim caso as String = "1/1/1"
        ' Indexing TABLES yields Object, so these .add and .item calls are late bound and need
        ' Option Strict Off; the case key must exist before items are appended to its list.
        TABLES(table_name_A).add(caso, new ArrayList)
        ' The twelve cross sections, ascending from 4 to 185, set the order that the AddIt and
        ' AddVdOther series below follow.
        TABLES(table_name_A).item(caso).add(4) 'cros_section
        TABLES(table_name_A).item(caso).add(6) 'cros_section
        TABLES(table_name_A).item(caso).add(10) 'cros_section
        TABLES(table_name_A).item(caso).add(16) 'cros_section
        TABLES(table_name_A).item(caso).add(25) 'cros_section
        TABLES(table_name_A).item(caso).add(35) 'cros_section
        TABLES(table_name_A).item(caso).add(50) 'cros_section
        TABLES(table_name_A).item(caso).add(70) 'cros_section
        TABLES(table_name_A).item(caso).add(95) 'cros_section
        TABLES(table_name_A).item(caso).add(120) 'cros_section
        TABLES(table_name_A).item(caso).add(150) 'cros_section
        TABLES(table_name_A).item(caso).add(185) 'cros_section
        ' index_j is set back to zero before every series of AddIt or AddVdOther calls for a case.
        index_j = 0
        ' Twelve values follow, one per cross section listed above and in the same order; for
        ' example, 46 is in first place beside cross section 4 and 532 is last beside 185.
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 46)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 58)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 81)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 110)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 114)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 179)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 228)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 285)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 348)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 394)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 466)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 532)
        index_j = 0

        'L/m
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 6.31, 0, 2) 'Ohm/Km
        ' Each call passes a value, then 0, then 2; the 2 is the only argument that differs from
        ' the "1/2/3" series, which passes Math.Sqrt(3), about 1.732, instead.
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 4.21, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 2.44, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 1.54, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.99, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.71, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.5, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.36, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.27, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.2, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.17, 0, 2) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.14, 0, 2) 'Ohm/Km

        ' The second case reuses the cross sections and AddVdOther values of "1/1/1" but has its
        ' own AddIt values, for example 42 instead of 46 for the first cross section.
        caso = "1/2/3"
        TABLES(table_name_A).add(caso, new ArrayList)
        TABLES(table_name_A).item(caso).add(4) 'cros_section
        TABLES(table_name_A).item(caso).add(6) 'cros_section
        TABLES(table_name_A).item(caso).add(10) 'cros_section
        TABLES(table_name_A).item(caso).add(16) 'cros_section
        TABLES(table_name_A).item(caso).add(25) 'cros_section
        TABLES(table_name_A).item(caso).add(35) 'cros_section
        TABLES(table_name_A).item(caso).add(50) 'cros_section
        TABLES(table_name_A).item(caso).add(70) 'cros_section
        TABLES(table_name_A).item(caso).add(95) 'cros_section
        TABLES(table_name_A).item(caso).add(120) 'cros_section
        TABLES(table_name_A).item(caso).add(150) 'cros_section
        TABLES(table_name_A).item(caso).add(185) 'cros_section
        index_j = 0
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 42)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 54)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 75)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 100)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 127)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 157)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 192)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 246)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 299)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 346)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 399)
        AddIt(TABLES, table_name_A, table_name_B, caso, index_j, 456)
        index_j = 0

        'L/m
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 6.31, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 4.21, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 2.44, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 1.54, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.99, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.71, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.5, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.36, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.27, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.2, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.17, 0, Math.Sqrt(3)) 'Ohm/Km
        AddVdOther(TABLES, table_name_A, table_name_B, caso, index_j, 0.14, 0, Math.Sqrt(3)) 'Ohm/Km

        ' This is a typed Dictionary rather than a Hashtable, and it has fourteen keys: it adds
        ' 1.5 and 2.5 below the range of the case lists.
        Dim _new As New Dictionary(Of Double, Double)
        TABLES.Add(table_name_B & "_DC", _new)
        ' From key 4 upward, each value is exactly twice the matching AddVdOther value, for
        ' example 12.62 = 2 × 6.31 for key 4 and 1 = 2 × 0.5 for key 50; Dictionary.Add throws on
        ' a repeated key.
        _new.Add(1.5, 33.92)
        _new.Add(2.5, 20.36)
        _new.Add(4, 12.62)
        _new.Add(6, 8.42)
        _new.Add(10, 4.88)
        _new.Add(16, 3.08)
        _new.Add(25, 1.98)
        _new.Add(35, 1.42)
        _new.Add(50, 1)
        _new.Add(70, 0.72)
        _new.Add(95, 0.54)
        _new.Add(120, 0.4)
        _new.Add(150, 0.34)
        _new.Add(185, 0.28)
#End Region

        ' The constant 0 carries no status, so callers should read TABLES rather than this return
        ' value.
        Return 0
    End Function

End Module
