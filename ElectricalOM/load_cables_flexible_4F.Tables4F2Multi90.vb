' Builds one family of lookup tables inside a shared Hashtable. For each of two layout keys,
' "1/1/1" and "1/2/3", it first stores an ordered list of fourteen conductor sizes. It then passes
' one current value per size to AddIt and one resistance/reactance pair per size to AddVd. AddIt
' and AddVd receive both table names, M1 and M2, so they decide where each value is stored.
' Finally it records a dictionary from size to DC value.
Imports ElectricalOMCommon

Partial Module load_cables_flexible_4F

#Region "Το φορτίο για 4 καλώδια"


    ''' <summary>
    ''' Mutates the caller's TABLES. Hashtable.Add throws ArgumentException on an existing key, so
    ''' calling this twice on the same TABLES fails. The .add and .item calls on TABLES(M1) are
    ''' late-bound because the Hashtable returns Object.
    ''' </summary>
    Friend Function load_tables4F2Multi90(ByVal TABLES As Hashtable)
        '-----
        '---------
        '=================================================== ΔΙΤΡΙΠΟΛΑ ΚΑΛΩΔΙΑ 
        '==================================================== ΔΙΠΛΟΔΑ ΜΗ ΕΝΤΑΓΜΕΝΑ 
        '‘στον αέρα σε θερμοκρασία περιβάλλοντος 30ο
        '-----Table 4F2-1 (Untouching)
        '-----Table 4F2-2 (2XLPE) 90ο
        '-----------
        Dim M1 As String = "4F2Multi90_A"  '== το φορτίο για 2 καλώδια που έχουν εντάγμενη θερμοκρασία 
        ' Under this key each layout string gets an ArrayList that begins with the sizes added
        ' below.
        TABLES.Add(M1, New Hashtable)
        '----
        '------
        'Untouching
        '
        Dim M2 As String = "4F2Multi90_B"
        ' Created empty here; this function only passes its name on to AddIt and AddVd.
        TABLES.Add(M2, New Hashtable)
        '----
        Dim I1 As Integer = 0
        '------------
        Dim TP As String = "1/1/1"
        '----
        TABLES(M1).add(TP, New ArrayList)
        '---------------------------------
        TABLES(M1).item(TP).add(4)
        ' Sizes run from 4 up to 300 in ascending order, fourteen entries in all, matching the
        ' fourteen AddIt and AddVd calls that follow.
        TABLES(M1).item(TP).add(6)
        TABLES(M1).item(TP).add(10)
        TABLES(M1).item(TP).add(16)
        TABLES(M1).item(TP).add(25)
        TABLES(M1).item(TP).add(35)
        TABLES(M1).item(TP).add(50)
        TABLES(M1).item(TP).add(70)
        TABLES(M1).item(TP).add(95)
        TABLES(M1).item(TP).add(120)
        TABLES(M1).item(TP).add(150)
        TABLES(M1).item(TP).add(185)
        TABLES(M1).item(TP).add(240)
        TABLES(M1).item(TP).add(300)
        '----
        I1 = 0
        ' I1 is reset to 0 before each run of calls, and values are given by position. So the
        ' first value goes with size 4 and the fourteenth with 300; for example, the fifth value,
        ' 136, pairs with size 25.
        AddIt(TABLES, M1, M2, TP, I1, 42)
        AddIt(TABLES, M1, M2, TP, I1, 55)
        AddIt(TABLES, M1, M2, TP, I1, 76)
        AddIt(TABLES, M1, M2, TP, I1, 103)
        AddIt(TABLES, M1, M2, TP, I1, 136)
        AddIt(TABLES, M1, M2, TP, I1, 146)
        AddIt(TABLES, M1, M2, TP, I1, 177)
        AddIt(TABLES, M1, M2, TP, I1, 225)
        AddIt(TABLES, M1, M2, TP, I1, 273)
        AddIt(TABLES, M1, M2, TP, I1, 316)
        AddIt(TABLES, M1, M2, TP, I1, 363)
        AddIt(TABLES, M1, M2, TP, I1, 414)
        AddIt(TABLES, M1, M2, TP, I1, 487)
        AddIt(TABLES, M1, M2, TP, I1, 560)
        '----
        '----------Impedance.
        I1 = 0
        ' The first figure falls as size grows, from 13.2 at size 4 to about 0.17 at size 300. The
        ' second figure is 0 for sizes 4 to 16 and between about 0.14 and 0.175 above that.
        AddVd(TABLES, M1, M2, TP, I1, 13.2, 0.0)   '=== 4
        AddVd(TABLES, M1, M2, TP, I1, 8.5, 0.0)   '== 6
        AddVd(TABLES, M1, M2, TP, I1, 5.1, 0.0)
        AddVd(TABLES, M1, M2, TP, I1, 3.2, 0.0)
        AddVd(TABLES, M1, M2, TP, I1, 2.03, 0.175)
        AddVd(TABLES, M1, M2, TP, I1, 1.40769212, 0.1730769)
        AddVd(TABLES, M1, M2, TP, I1, 1.04999986, 0.167307670)
        AddVd(TABLES, M1, M2, TP, I1, 0.71538452, 0.161538440)
        AddVd(TABLES, M1, M2, TP, I1, 0.542307620, 0.155769210)
        AddVd(TABLES, M1, M2, TP, I1, 0.426923020, 0.155769210)
        AddVd(TABLES, M1, M2, TP, I1, 0.334615340, 0.149999980)
        AddVd(TABLES, M1, M2, TP, I1, 0.276923040, 0.149999980)
        AddVd(TABLES, M1, M2, TP, I1, 0.216923048, 0.149999980)
        AddVd(TABLES, M1, M2, TP, I1, 0.169615362, 0.144230750)
        '-----
        TP = "1/2/3"
        '----
        TABLES(M1).add(TP, New ArrayList)
        '--------------------------------
        TABLES(M1).item(TP).add(4)
        TABLES(M1).item(TP).add(6)
        TABLES(M1).item(TP).add(10)
        TABLES(M1).item(TP).add(16)
        TABLES(M1).item(TP).add(25)
        TABLES(M1).item(TP).add(35)
        TABLES(M1).item(TP).add(50)
        TABLES(M1).item(TP).add(70)
        TABLES(M1).item(TP).add(95)
        TABLES(M1).item(TP).add(120)
        TABLES(M1).item(TP).add(150)
        TABLES(M1).item(TP).add(185)
        TABLES(M1).item(TP).add(240)
        TABLES(M1).item(TP).add(300)
        '-------
        I1 = 0
        ' Only the first five values differ from "1/1/1" (37 against 42 for size 4, 119 against
        ' 136 for size 25). From size 35 upward both layouts share 146 through 560.
        AddIt(TABLES, M1, M2, TP, I1, 37)
        AddIt(TABLES, M1, M2, TP, I1, 49)
        AddIt(TABLES, M1, M2, TP, I1, 66)
        AddIt(TABLES, M1, M2, TP, I1, 89)
        AddIt(TABLES, M1, M2, TP, I1, 119)
        AddIt(TABLES, M1, M2, TP, I1, 146)
        AddIt(TABLES, M1, M2, TP, I1, 177)
        AddIt(TABLES, M1, M2, TP, I1, 225)
        AddIt(TABLES, M1, M2, TP, I1, 273)
        AddIt(TABLES, M1, M2, TP, I1, 316)
        AddIt(TABLES, M1, M2, TP, I1, 363)
        AddIt(TABLES, M1, M2, TP, I1, 414)
        AddIt(TABLES, M1, M2, TP, I1, 487)
        AddIt(TABLES, M1, M2, TP, I1, 560)
        '----
        '----------Impedance.
        I1 = 0
        ' Lower than "1/1/1" throughout; size 25 gets 1.73 and 0.15 instead of 2.03 and 0.175.
        AddVd(TABLES, M1, M2, TP, I1, 11.1, 0.0)   '=== 4
        AddVd(TABLES, M1, M2, TP, I1, 7.4, 0.0)   '== 6
        AddVd(TABLES, M1, M2, TP, I1, 4.4, 0.0)
        AddVd(TABLES, M1, M2, TP, I1, 2.7, 0.0)
        AddVd(TABLES, M1, M2, TP, I1, 1.73, 0.15)
        AddVd(TABLES, M1, M2, TP, I1, 1.22, 0.15)
        AddVd(TABLES, M1, M2, TP, I1, 0.91, 0.145)
        AddVd(TABLES, M1, M2, TP, I1, 0.62, 0.14)
        AddVd(TABLES, M1, M2, TP, I1, 0.47, 0.135)
        AddVd(TABLES, M1, M2, TP, I1, 0.37, 0.135)
        AddVd(TABLES, M1, M2, TP, I1, 0.29, 0.13)
        AddVd(TABLES, M1, M2, TP, I1, 0.24, 0.13)
        AddVd(TABLES, M1, M2, TP, I1, 0.188, 0.13)
        AddVd(TABLES, M1, M2, TP, I1, 0.147, 0.125)
        '-----
        '-----DC R
        Dim MDC As New Dictionary(Of Double, Double)
        ' A typed Dictionary keyed by size, stored under M2 plus "_DC"; the integer sizes become
        ' Double keys.
        TABLES.Add(M2 + "_DC", MDC)
        '-----
        MDC.Add(4, 13.2)
        ' Values for sizes 4 to 25 equal the first AddVd figures of "1/1/1"; from size 35 on they
        ' are rounded, e.g. 1.42 here versus 1.40769212 there.
        MDC.Add(6, 8.5)
        MDC.Add(10, 5.1)
        MDC.Add(16, 3.2)
        MDC.Add(25, 2.03)
        MDC.Add(35, 1.42)
        MDC.Add(50, 1.0)
        MDC.Add(70, 0.71)
        MDC.Add(95, 0.54)
        MDC.Add(120, 0.42)
        MDC.Add(150, 0.34)
        MDC.Add(185, 0.27)
        MDC.Add(240, 0.21)
        MDC.Add(300, 0.167)
        '-----
        '-----
Exit_Load:
        ' With no declared return type the caller receives an Object holding 0; the filled TABLES
        ' carries the data.
        Return (0)
    End Function


#End Region 'Το φορτίο για 4 καλώδια

End Module
