' Builds lookup data for the 07BN4-AF_S cable family inside the caller's Hashtable. Two sub-tables
' are registered under the _A and _B keys. Two groups, keyed "1/1/1" and "1/2/3", each get a list
' of thirteen cross-sections, followed by two runs of thirteen values passed to the AddIt and
' AddVd helpers. A typed Dictionary then maps each cross-section directly to a scaled value. Every
' key is inserted with Add, so this must run only once per TABLES.
Option Strict Off
Option Explicit On

Partial Module load_cables_other

    Friend Function load_tables07BN4_AF_S(ByVal TABLES As Collections.Hashtable) As Object
        Dim CableType_A As String
        Dim CableType_B As String

        CableType_A = "07BN4-AF_S_A"
        CableType_B = "07BN4-AF_S_B"
        ' Hashtable.Add throws ArgumentException if a key already exists, so a repeated call on
        ' the same TABLES fails here before anything else is written.
        Call TABLES.Add(CableType_A, New Collections.Hashtable)
        Call TABLES.Add(CableType_B, New Collections.Hashtable)

        Dim R As Integer = 0
        Dim Ik As String
        Dim Vd As Double

        'ACSR
        '-------------------------------------------------------------
        Ik = "1/1/1"
        ' Hashtable items come back as Object, so these add and item calls are late-bound. They
        ' compile only because Option Strict is Off, and they are resolved at run time against the
        ' ArrayList.
        TABLES(CableType_A).add(Ik, New ArrayList)

        ' Thirteen cross-sections run in ascending order from 10 to 400. Each later run of
        ' thirteen helper calls follows the same order, so the nth value corresponds to the nth
        ' section listed here.
        TABLES(CableType_A).item(Ik).add(10)
        TABLES(CableType_A).item(Ik).add(16)
        TABLES(CableType_A).item(Ik).add(25)
        TABLES(CableType_A).item(Ik).add(35)
        TABLES(CableType_A).item(Ik).add(50)
        TABLES(CableType_A).item(Ik).add(70)
        TABLES(CableType_A).item(Ik).add(95)
        TABLES(CableType_A).item(Ik).add(120)
        TABLES(CableType_A).item(Ik).add(150)
        TABLES(CableType_A).item(Ik).add(185)
        TABLES(CableType_A).item(Ik).add(240)
        TABLES(CableType_A).item(Ik).add(300)
        TABLES(CableType_A).item(Ik).add(400)

        R = 0

        'ΣΤΑΘΕΡΗ ΓΡΑΜΜΩΣΗ
        '-------------------------------------------------------------------
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 78)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 104)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 139)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 171)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 207)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 260)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 317)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 367)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 419)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 483)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 577)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 668)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 789)


        ' R is set back to 0 so the AddVd run starts from the same value as the AddIt run,
        ' whatever AddIt may have done to R.
        R = 0

        ' Each base figure in this group is multiplied by 2/√3, about 1.1547. For example, 6.85
        ' becomes about 7.910 and 0.3 becomes about 0.346.
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 6.85 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 4.25 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 2.68 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 1.95 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 1.45 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 1.02 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.76 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.62 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.53 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.45 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.38 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.33 * (2 / Math.Sqrt(3)), Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.3 * (2 / Math.Sqrt(3)), Vd)


        'ALUMINIUM
        '-------------------------------------------------------------
        Ik = "1/2/3"
        ' The second group reuses the same thirteen sections under its own key, so lookups by
        ' "1/2/3" reach a separate list.
        TABLES(CableType_A).add(Ik, New ArrayList)

        TABLES(CableType_A).item(Ik).add(10)
        TABLES(CableType_A).item(Ik).add(16)
        TABLES(CableType_A).item(Ik).add(25)
        TABLES(CableType_A).item(Ik).add(35)
        TABLES(CableType_A).item(Ik).add(50)
        TABLES(CableType_A).item(Ik).add(70)
        TABLES(CableType_A).item(Ik).add(95)
        TABLES(CableType_A).item(Ik).add(120)
        TABLES(CableType_A).item(Ik).add(150)
        TABLES(CableType_A).item(Ik).add(185)
        TABLES(CableType_A).item(Ik).add(240)
        TABLES(CableType_A).item(Ik).add(300)
        TABLES(CableType_A).item(Ik).add(400)

        R = 0

        '----------------------------------
        '@ d=2*(Η+Δ)  
        '	   Η=0.290+df
        '     df=1.1/10^8 * (Ρ/( 4*PI*60 f*	10^-7))^0.50 
        '----------------------------------

        'ΜΕΓΙΣΤΟ ΜΗΚΟΣ 200m
        '----------------------------------------
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 61)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 81)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 109)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 136)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 166)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 209)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 257)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 299)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 342)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 397)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 475)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 551)
        Call AddIt(TABLES, CableType_A, CableType_B, Ik, R, 653)


        R = 0

        ' These are the same base figures as the "1/1/1" run but without the 2/√3 factor, so 6.85
        ' stays 6.85.
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 6.85, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 4.25, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 2.68, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 1.95, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 1.45, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 1.02, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.76, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.62, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.53, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.45, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.38, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.33, Vd)
        Call AddVd(TABLES, CableType_A, CableType_B, Ik, R, 0.3, Vd)

        ' This dictionary is keyed directly by cross-section and holds the same scaled figures as
        ' the "1/1/1" run. For example, 10 maps to about 7.910.
        Dim CableType_B_DC As New Dictionary(Of Double, Double)
        ' The dictionary is registered before it is filled. Because it is a reference type, the
        ' entries added below are still visible through TABLES.
        Call TABLES.Add("07BN4-AF_S_B_DC", CableType_B_DC)

        CableType_B_DC.Add(10, 6.85 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(16, 4.25 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(25, 2.68 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(35, 1.95 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(50, 1.45 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(70, 1.02 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(95, 0.76 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(120, 0.62 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(150, 0.53 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(185, 0.45 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(240, 0.38 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(300, 0.33 * (2 / Math.Sqrt(3)))
        CableType_B_DC.Add(400, 0.3 * (2 / Math.Sqrt(3)))

        ' The Object result is always 0, and the real output reaches the caller only through
        ' TABLES.
        Return 0

    End Function

End Module
