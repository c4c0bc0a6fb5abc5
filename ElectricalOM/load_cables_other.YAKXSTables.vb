' Builds fixed lookup tables for one cable type inside a Hashtable supplied by the caller. Six
' three-part keys each get an ArrayList of twelve size entries (25 to 500) in the "YAKXS_A" table.
' For each key, one series of twelve figures is passed through AddIt and a second through
' AddVdOther; both helpers receive the two table names, the key and a counter reset to zero. A
' separate Dictionary stored under "YAKXS_B_DC" maps each size, as a Double, to one more figure.
' Option Strict Off is required because the nested tables are reached by late binding on the
' Object values that the Hashtable indexer returns.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic

Partial Module load_cables_other

    ''' <summary>
    ''' Call this at most once per TABLES instance. Hashtable.Add throws ArgumentException when a
    ''' key already exists, so a second call fails at the first TABLES.Add. A table already stored
    ''' elsewhere under one of these names blocks this one in the same way. The Object result is
    ''' always 0 and carries no status.
    ''' </summary>
    Friend Function load_tablesYAKXS(ByVal TABLES As Hashtable) As Object

        '** ΕΙΝΑΙ ΧΑΜΕΝΑ ΤΑ DATASHEET O ΣΥΓΚΕΚΡΙΜΕΝΟΣ ΤΥΠΟΣ ΚΡΑΤΗΣΗΣ

        Dim TABLE1, TABLE2 As String
        ' TABLE1 holds the size lists by key. TABLE2 starts empty and is never written to directly
        ' here; its name is only passed on to AddIt and AddVdOther.
        TABLE1 = "YAKXS_A"
        TABLE2 = "YAKXS_B"

        ' Both tables are registered before any key is filled, so both exist by the time their
        ' names are handed to AddIt and AddVdOther.
        TABLES.Add(TABLE1, New Hashtable)
        TABLES.Add(TABLE2, New Hashtable)

        'παλείο αριθμό δείκτη πχ 1/1/1
        'Πινοκοποίηση Αεριοηλεκτρικού κέλ για την Ν.Γ. έλεγχο ψυχρής υπερθέρμανσης 750 V
        'Θερμοκρασία αέρα Τo=30oC
        'Ισολογισμένη εγκατ. μόνιμης θέσης
        'ΠΙΝΑΚΑΣ ΣΤΟΙΧΕΙΩΝ ΕΤΟΣ ΚΑΤΑΣΚΕΥΗΣ 1994
        'ΠΙΝΑΚΑΣ Ι - ΙΙ1η ΣΤΗΛΗ, κυκλωμα 1 βάσει Πίνακας Ι4ης ΣΤΗΛΗ 
        'ΠΙΝΑΚΑΣ Ι - ΙΙ2η ΣΤΗΛΗ, κυκλωμα 1 βάσει Πίνακας Ι4ης ΣΤΗΛΗ 
        'ΠΙΝΑΚΑΣ Ι - ΙΙ2η ΣΤΗΛΗ, κυκλωμα 3 βάσει Πίνακας Ι4ης ΣΤΗΛΗ
        'ΠΙΝΑΚΑΣ Ι - ΙΙ3η ΣΤΗΛΗ, κυκλωμα 3 βάσει Πίνακας Ι4ης ΣΤΗΛΗ

        Dim k As Integer
        ' Every block below follows the same order: create the key's ArrayList, add twelve sizes
        ' from 25 to 500, reset k, pass twelve values to AddIt, reset k, then pass twelve values
        ' to AddVdOther. The ith value of each series is listed in the same position as the ith
        ' size; for "1/1/1", 136 sits beside 25 and 971 beside 500. Adding or dropping a size
        ' therefore means editing all three series so their counts stay equal.
        Dim key As String = "1/1/1"
        ' TABLES(TABLE1) returns Object, so .add and .item are resolved at run time against the
        ' inner Hashtable. A repeated key would throw here, and a misspelt member name fails only
        ' at run time, not at compile time.
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(25)
        TABLES(TABLE1).item(key).add(35)
        TABLES(TABLE1).item(key).add(50)
        TABLES(TABLE1).item(key).add(70)
        TABLES(TABLE1).item(key).add(95)
        TABLES(TABLE1).item(key).add(120)
        TABLES(TABLE1).item(key).add(150)
        TABLES(TABLE1).item(key).add(185)
        TABLES(TABLE1).item(key).add(240)
        TABLES(TABLE1).item(key).add(300)
        TABLES(TABLE1).item(key).add(400)
        TABLES(TABLE1).item(key).add(500)
        ' k is set to 0 before every series of twelve calls, in all six blocks. Each series
        ' therefore starts from the same value, whatever the previous series left in k.
        k = 0
        ' AddIt receives both table names, the key, k and one figure per call. Here the figures
        ' run from 136 for the first size to 971 for the last.
        AddIt(TABLES, TABLE1, TABLE2, key, k, 136)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 166)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 205)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 260)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 321)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 376)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 431)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 501)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 600)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 696)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 821)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 971)
        ' Resetting k again gives the AddVdOther series the same starting value as the AddIt
        ' series, independent of what the AddIt calls did to k.
        k = 0
        ' The same twelve figures, from 1.534 at the first size down to 0.077 at the last, go to
        ' AddVdOther in all six blocks. The sixth argument is 0 in every call. Only the last
        ' argument varies: it is 2 for the keys ending in /1 ("1/1/1" and "23/1/1") and
        ' Math.Sqrt(3), about 1.732, for the four keys ending in /3.
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.534, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.11, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.82, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.566, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.409, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.323, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.263, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.21, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.16, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.128, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.099, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.077, 0, 2)

        ' This key uses the same sizes as "1/1/1" but a lower AddIt series: 106 against 136 at 25,
        ' and 754 against 971 at 500.
        key = "1/2/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(25)
        TABLES(TABLE1).item(key).add(35)
        TABLES(TABLE1).item(key).add(50)
        TABLES(TABLE1).item(key).add(70)
        TABLES(TABLE1).item(key).add(95)
        TABLES(TABLE1).item(key).add(120)
        TABLES(TABLE1).item(key).add(150)
        TABLES(TABLE1).item(key).add(185)
        TABLES(TABLE1).item(key).add(240)
        TABLES(TABLE1).item(key).add(300)
        TABLES(TABLE1).item(key).add(400)
        TABLES(TABLE1).item(key).add(500)
        k = 0
        AddIt(TABLES, TABLE1, TABLE2, key, k, 106)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 130)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 161)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 204)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 252)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 295)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 339)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 395)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 472)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 547)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 643)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 754)
        k = 0
        ' Math.Sqrt(3) is evaluated on each call, but the result is the same every time, about
        ' 1.732.
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.534, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.11, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.82, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.566, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.409, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.323, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.263, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.077, 0, Math.Sqrt(3))

        ' The sizes and AddVdOther figures match "1/2/3"; only the AddIt series differs, for
        ' example 149 against 161 at 50 and 695 against 754 at 500.
        key = "1/3/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(25)
        TABLES(TABLE1).item(key).add(35)
        TABLES(TABLE1).item(key).add(50)
        TABLES(TABLE1).item(key).add(70)
        TABLES(TABLE1).item(key).add(95)
        TABLES(TABLE1).item(key).add(120)
        TABLES(TABLE1).item(key).add(150)
        TABLES(TABLE1).item(key).add(185)
        TABLES(TABLE1).item(key).add(240)
        TABLES(TABLE1).item(key).add(300)
        TABLES(TABLE1).item(key).add(400)
        TABLES(TABLE1).item(key).add(500)
        k = 0
        AddIt(TABLES, TABLE1, TABLE2, key, k, 102)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 126)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 149)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 191)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 234)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 273)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 311)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 360)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 427)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 507)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 600)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 695)
        k = 0
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.534, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.11, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.82, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.566, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.409, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.323, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.263, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.077, 0, Math.Sqrt(3))


        'παλείο αριθμό δείκτη πχ23/1/1
        'Πινοκοποίηση Αεριοηλεκτρικού κέλ για την Ν.Γ. έλεγχο ψυχρής υπερθέρμανσης 750 V na pernei 2 metalla  (mono antistoixa) 
        'Θερμοκρασία αέρα Τo=30oC
        'Ισολογισμένη εγκατ. μόνιμης θέσης
        'ΠΙΝΑΚΑΣ ΣΤΟΙΧΕΙΩΝ ΕΤΟΣ ΚΑΤΑΣΚΕΥΗΣ 1994
        'ΠΙΝΑΚΑΣ Ι - ΙΙ1η ΣΤΗΛΗ, κυκλωμα 1 βάσει Πίνακας Ι4ης ΣΤΗΛΗ 
        'ΠΙΝΑΚΑΣ Ι - ΙΙ2η ΣΤΗΛΗ, κυκλωμα 1 βάσει Πίνακας Ι4ης ΣΤΗΛΗ 
        'ΠΙΝΑΚΑΣ Ι - ΙΙ2η ΣΤΗΛΗ, κυκλωμα 3 βάσει Πίνακας Ι4ης ΣΤΗΛΗ
        'ΠΙΝΑΚΑΣ Ι - ΙΙ3η ΣΤΗΛΗ, κυκλωμα 3 βάσει Πίνακας Ι4ης ΣΤΗΛΗ

        key = "23/1/1"
        ' Keys starting with 23 repeat the three combinations used with 1, each with its own AddIt
        ' series. "23/1/1" starts at 177 against 136 for "1/1/1".
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(25)
        TABLES(TABLE1).item(key).add(35)
        TABLES(TABLE1).item(key).add(50)
        TABLES(TABLE1).item(key).add(70)
        TABLES(TABLE1).item(key).add(95)
        TABLES(TABLE1).item(key).add(120)
        TABLES(TABLE1).item(key).add(150)
        TABLES(TABLE1).item(key).add(185)
        TABLES(TABLE1).item(key).add(240)
        TABLES(TABLE1).item(key).add(300)
        TABLES(TABLE1).item(key).add(400)
        TABLES(TABLE1).item(key).add(500)
        k = 0
        AddIt(TABLES, TABLE1, TABLE2, key, k, 177)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 212)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 252)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 310)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 372)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 425)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 476)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 541)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 631)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 716)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 825)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 952)
        k = 0
        ' Like "1/1/1", this key ends in /1, so each call passes 2 as the last argument.
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.534, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.11, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.82, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.566, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.409, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.323, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.263, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.21, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.16, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.128, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.099, 0, 2)
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.077, 0, 2)

        ' At the smallest size this series sits close to "23/3/3" (114 against 112) and well below
        ' "23/1/1" (177).
        key = "23/2/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(25)
        TABLES(TABLE1).item(key).add(35)
        TABLES(TABLE1).item(key).add(50)
        TABLES(TABLE1).item(key).add(70)
        TABLES(TABLE1).item(key).add(95)
        TABLES(TABLE1).item(key).add(120)
        TABLES(TABLE1).item(key).add(150)
        TABLES(TABLE1).item(key).add(185)
        TABLES(TABLE1).item(key).add(240)
        TABLES(TABLE1).item(key).add(300)
        TABLES(TABLE1).item(key).add(400)
        TABLES(TABLE1).item(key).add(500)
        k = 0
        AddIt(TABLES, TABLE1, TABLE2, key, k, 114)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 136)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 162)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 199)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 238)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 272)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 305)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 347)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 404)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 457)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 525)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 601)
        k = 0
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.534, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.11, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.82, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.566, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.409, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.323, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.263, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.077, 0, Math.Sqrt(3))


        ' Against "23/2/3", this series is lower up to 240 (398 against 404), equal at 300 (457 in
        ' both) and higher at 400 and 500 (529 and 609 against 525 and 601).
        key = "23/3/3"
        TABLES(TABLE1).add(key, New ArrayList)
        TABLES(TABLE1).item(key).add(25)
        TABLES(TABLE1).item(key).add(35)
        TABLES(TABLE1).item(key).add(50)
        TABLES(TABLE1).item(key).add(70)
        TABLES(TABLE1).item(key).add(95)
        TABLES(TABLE1).item(key).add(120)
        TABLES(TABLE1).item(key).add(150)
        TABLES(TABLE1).item(key).add(185)
        TABLES(TABLE1).item(key).add(240)
        TABLES(TABLE1).item(key).add(300)
        TABLES(TABLE1).item(key).add(400)
        TABLES(TABLE1).item(key).add(500)
        k = 0
        AddIt(TABLES, TABLE1, TABLE2, key, k, 112)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 135)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 158)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 196)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 234)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 268)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 300)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 342)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 398)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 457)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 529)
        AddIt(TABLES, TABLE1, TABLE2, key, k, 609)
        k = 0
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.534, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 1.11, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.82, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.566, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.409, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.323, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.263, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.21, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.16, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.128, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.099, 0, Math.Sqrt(3))
        AddVdOther(TABLES, TABLE1, TABLE2, key, k, 0.077, 0, Math.Sqrt(3))

        ' The DC table is a typed Dictionary(Of Double, Double) rather than a Hashtable of
        ' ArrayLists, so lookups need Double keys and no late binding. It is stored directly in
        ' TABLES, not inside TABLE1 or TABLE2.
        Const TABLESDC As String = "YAKXS_B_DC"
        Dim TABLEDC As New Dictionary(Of Double, Double)
        TABLES.Add(TABLESDC, TABLEDC)

        ' The keys are the same twelve sizes as in the ArrayLists. From 35 upward, each value is
        ' exactly twice the figure passed to AddVdOther for that size: 1.11 becomes 2.22 at 35,
        ' and 0.077 becomes 0.154 at 500. Dictionary.Add throws on a repeated key, so each size
        ' may appear only once.
        TABLEDC.Add(25.0, 3.06)
        TABLEDC.Add(35.0, 2.22)
        TABLEDC.Add(50.0, 1.64)
        TABLEDC.Add(70.0, 1.132)
        TABLEDC.Add(95.0, 0.818)
        TABLEDC.Add(120.0, 0.646)
        TABLEDC.Add(150.0, 0.526)
        TABLEDC.Add(185.0, 0.42)
        TABLEDC.Add(240.0, 0.32)
        TABLEDC.Add(300.0, 0.256)
        TABLEDC.Add(400.0, 0.198)
        TABLEDC.Add(500.0, 0.154)

        ' The result is 0 whatever was added. Failures show up only as exceptions from the Add
        ' calls above.
        Return 0
    End Function


End Module
