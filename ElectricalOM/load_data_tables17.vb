' Stores values in nested tables held in TABLES. Each call reads the i-th entry of the Method list
' under codeA, keys its value as Method/entry, and advances i by reference so repeated calls walk
' that list in order. Currents go to the codeA table rounded to two places, and r and x pairs go
' to the codeB table as two-item ArrayLists.
Partial Module load_data_tables17

    Friend Sub AddIt(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal Ib As Double)
        ' Example: with Method "C" and entry "2.5" at i, an Ib of 27.456 is stored under "C/2.5"
        ' as 27.46.
        TABLES(codeA).add(Method & "/" & TABLES(codeA).item(Method).item(i), Math.Round(Ib, 2))
        i = i + 1

    End Sub

    Friend Sub AddIt_Terminal(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal Ib As Double, ByVal Terminal As String)
        ' The terminal becomes a third key segment, as in "C/2.5/T1", so one entry can hold a
        ' separate value for each terminal.
        TABLES(codeA).add(Method & "/" & TABLES(codeA).item(Method).item(i) & "/" & Terminal, Math.Round(Ib, 2))
        i = i + 1

    End Sub

    Friend Sub AddVd(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal r As Double, ByVal x As Double)




        ' The list is created under the key first, so the two adds below fill it in order, with r
        ' at index 0 and x at index 1.
        TABLES(codeB).add(Method & "/" & TABLES(codeA).item(Method).item(i), New ArrayList)
        TABLES(codeB).ITEM(Method & "/" & TABLES(codeA).item(Method).item(i)).add(r)
        TABLES(codeB).ITEM(Method & "/" & TABLES(codeA).item(Method).item(i)).add(x)
        i = i + 1
    End Sub
    Friend Sub AddVdOther(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal r As Double, Optional ByVal x As Double = 0, Optional ByVal multiplier As Double = 1)




        TABLES(codeB).add(Method & "/" & TABLES(codeA).item(Method).item(i), New ArrayList)
        ' Both parts are scaled by the same multiplier and then rounded to four places: r 1.5, x
        ' 0.145 and multiplier 2 give 3 and 0.29.
        TABLES(codeB).ITEM(Method & "/" & TABLES(codeA).item(Method).item(i)).add(Math.Round(r * multiplier, 4))
        TABLES(codeB).ITEM(Method & "/" & TABLES(codeA).item(Method).item(i)).add(Math.Round(x * multiplier, 4))
        i = i + 1
    End Sub
    ''' <summary>
    ''' The forms the MidaTra cable tables call: one voltage-drop value (mV/A/m) per size, taken as
    ''' the resistive part with no reactance, or r and x with no multiplier.
    ''' </summary>
    Friend Sub AddVd(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal vd As Double)
        ' The list stored is [vd, 0], so a reader of index 1 gets zero reactance.
        AddVd(TABLES, codeA, codeB, Method, i, vd, 0)
    End Sub
    Friend Sub AddVdOther(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal vd As Double)
        AddVdOther(TABLES, codeA, codeB, Method, i, vd, 0, 1)
    End Sub
    Friend Sub AddVdOther(ByVal TABLES As Hashtable, ByVal codeA As String, ByVal codeB As String, ByVal Method As String, ByRef i As Integer, ByVal r As Double, ByVal x As Double)
        AddVdOther(TABLES, codeA, codeB, Method, i, r, x, 1)
    End Sub
End Module
