Partial Module load_elandcables
    ''' <summary>
    ''' Adds two named tables to TABLES and fills rows "1/1/1" and "1/2/3". Only tblname1 gets the
    ''' cross-section lists directly; the current and Vd values go through AddIt and AddVdOther with
    ''' both table names.
    ''' </summary>
    Friend Function load_tablesElandNSHXAFO_1kV_Single(ByVal TABLES As Hashtable)
        ' These names must match the lookup keys character for character, including the Ö. The
        ' file therefore has to stay in an encoding that keeps that letter.
        Dim tblname1 As String = "ElandNSHXAFÖ/S/Cu_A"
        Dim tblname2 As String = "ElandNSHXAFÖ/S/Cu_B"
        ' Hashtable.Add throws ArgumentException if either name is already a key. So this loader
        ' can run only once per TABLES instance unless those entries are removed first.
        TABLES.Add(tblname1, New Hashtable)
        TABLES.Add(tblname2, New Hashtable)
        Dim index As Integer = 0
        Dim xrow As String = "1/1/1"
        ' TABLES(tblname1) returns Object, so this call and the later .add and .item calls are
        ' late bound and need Option Strict Off.
        TABLES(tblname1).add(xrow, New ArrayList)
        ' Literals like 4 and 10 go in as boxed Integer, while 1.5 and 2.5 go in as Double. Code
        ' that reads this list must convert the values before comparing them or doing arithmetic.
        TABLES(tblname1).item(xrow).add(1.5) 'Cross section
        TABLES(tblname1).item(xrow).add(2.5) 'Cross section
        TABLES(tblname1).item(xrow).add(4) 'Cross section
        TABLES(tblname1).item(xrow).add(6) 'Cross section
        TABLES(tblname1).item(xrow).add(10) 'Cross section
        TABLES(tblname1).item(xrow).add(16) 'Cross section
        TABLES(tblname1).item(xrow).add(25) 'Cross section
        TABLES(tblname1).item(xrow).add(35) 'Cross section
        TABLES(tblname1).item(xrow).add(50) 'Cross section
        TABLES(tblname1).item(xrow).add(70) 'Cross section
        TABLES(tblname1).item(xrow).add(95) 'Cross section
        TABLES(tblname1).item(xrow).add(120) 'Cross section
        TABLES(tblname1).item(xrow).add(150) 'Cross section
        TABLES(tblname1).item(xrow).add(185) 'Cross section
        TABLES(tblname1).item(xrow).add(240) 'Cross section
        TABLES(tblname1).item(xrow).add(300) 'Cross section
        TABLES(tblname1).item(xrow).add(400) 'Cross section
        TABLES(tblname1).item(xrow).add(500) 'Cross section
        ' Each series restarts index at 0 and holds 18 values, as many as the cross sections
        ' above, in the same ascending order. For example, 1.5 pairs with 30 and 16.96, and 500
        ' pairs with 1250 and 0.05. Adding or removing a size means editing all three lists
        ' together.
        index = 0
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 30) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 41) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 55) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 70)
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 98) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 132) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 176) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 218) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 276) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 347) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 416) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 488) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 566) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 644) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 775) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 898) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 1060) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 1250) 'Current values

        ' The last argument is 2 in this row and Math.Sqrt(3) in row "1/2/3". Apart from that, the
        ' Vd values of the two rows are identical.
        index = 0
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 16.96, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 10.18, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 6.31, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 4.21, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 2.44, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 1.54, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.99, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.71, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.49, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.35, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.26, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.21, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.16, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.14, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.1, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.08, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.06, 0, 2) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.05, 0, 2) 'Vd values


        ' This row repeats the cross sections and current values of "1/1/1". Keep both rows in
        ' step when editing either one.
        xrow = "1/2/3"
        TABLES(tblname1).add(xrow, New ArrayList)
        TABLES(tblname1).item(xrow).add(1.5) 'Cross section
        TABLES(tblname1).item(xrow).add(2.5) 'Cross section
        TABLES(tblname1).item(xrow).add(4) 'Cross section
        TABLES(tblname1).item(xrow).add(6) 'Cross section
        TABLES(tblname1).item(xrow).add(10) 'Cross section
        TABLES(tblname1).item(xrow).add(16) 'Cross section
        TABLES(tblname1).item(xrow).add(25) 'Cross section
        TABLES(tblname1).item(xrow).add(35) 'Cross section
        TABLES(tblname1).item(xrow).add(50) 'Cross section
        TABLES(tblname1).item(xrow).add(70) 'Cross section
        TABLES(tblname1).item(xrow).add(95) 'Cross section
        TABLES(tblname1).item(xrow).add(120) 'Cross section
        TABLES(tblname1).item(xrow).add(150) 'Cross section
        TABLES(tblname1).item(xrow).add(185) 'Cross section
        TABLES(tblname1).item(xrow).add(240) 'Cross section
        TABLES(tblname1).item(xrow).add(300) 'Cross section
        TABLES(tblname1).item(xrow).add(400) 'Cross section
        TABLES(tblname1).item(xrow).add(500) 'Cross section
        index = 0
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 30) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 41) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 55) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 70)
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 98) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 132) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 176) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 218) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 276) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 347) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 416) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 488) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 566) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 644) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 775) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 898) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 1060) 'Current values
        Call AddIt(TABLES, tblname1, tblname2, xrow, index, 1250) 'Current values

        index = 0
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 16.96, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 10.18, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 6.31, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 4.21, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 2.44, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 1.54, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.99, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.71, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.49, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.35, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.26, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.21, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.16, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.14, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.1, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.08, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.06, 0, Math.Sqrt(3)) 'Vd values
        AddVdOther(TABLES, tblname1, tblname2, xrow, index, 0.05, 0, Math.Sqrt(3)) 'Vd values

        ' The function declares no return type, so it returns Object, and the result is always 0.
        Return 0
    End Function

End Module
