Partial Module load_cables_other

    ''' <summary>
    ''' Adds NAYY_S_A, NAYY_S_B and NAYY_S_B_DC to TABLES, covering four keys and fourteen
    ''' cross-sections from 25 to 800 each.
    ''' </summary>
    Friend Function load_tablesNAYY_S_J_O(ByVal TABLES As Hashtable)


        Dim P1 As String = "NAYY_S_A"
        Dim P2 As String = "NAYY_S_B"

        ' Hashtable.Add throws if the key already exists, so this loader can run only once against
        ' a given TABLES. A second call fails here before anything else is added.
        TABLES.Add(P1, New Hashtable)
        ' P2 starts empty, and this function never writes to it directly; it is only passed on to
        ' AddIt and AddVdOther.
        TABLES.Add(P2, New Hashtable)
        Dim i As Integer = 0
        Dim k As String = "1/1/1"


        ' TABLES(P1) comes back as Object from the Hashtable, so add and item are late bound. A
        ' misspelt member or a wrong argument fails only at run time.
        TABLES(P1).add(k, New ArrayList)
        TABLES(P1).item(k).add(25)
        TABLES(P1).item(k).add(35)
        TABLES(P1).item(k).add(50)
        TABLES(P1).item(k).add(70)
        TABLES(P1).item(k).add(95)
        TABLES(P1).item(k).add(120)
        TABLES(P1).item(k).add(150)
        TABLES(P1).item(k).add(185)
        TABLES(P1).item(k).add(240)
        TABLES(P1).item(k).add(300)
        TABLES(P1).item(k).add(400)
        TABLES(P1).item(k).add(500)
        TABLES(P1).item(k).add(630)
        TABLES(P1).item(k).add(800)

        i = 0
        ' Ratings follow the order of the fourteen cross-sections listed above, 25 to 800.
        ' Inserting, dropping or reordering one call shifts every later value onto the wrong size,
        ' so both lists must change together.
        AddIt(TABLES, P1, P2, k, i, 87)
        AddIt(TABLES, P1, P2, k, i, 107)
        AddIt(TABLES, P1, P2, k, i, 131)
        AddIt(TABLES, P1, P2, k, i, 166)
        AddIt(TABLES, P1, P2, k, i, 205)
        AddIt(TABLES, P1, P2, k, i, 239)
        AddIt(TABLES, P1, P2, k, i, 246)
        AddIt(TABLES, P1, P2, k, i, 317)
        AddIt(TABLES, P1, P2, k, i, 378)
        AddIt(TABLES, P1, P2, k, i, 437)
        AddIt(TABLES, P1, P2, k, i, 513)
        AddIt(TABLES, P1, P2, k, i, 600)
        AddIt(TABLES, P1, P2, k, i, 701)
        AddIt(TABLES, P1, P2, k, i, 809)

        ' i goes back to 0 before every series; the factors again follow the cross-section order,
        ' and the last argument 2 is the single-phase multiplier.
        i = 0
        ' 1 Bipolar
        AddVdOther(TABLES, P1, P2, k, i, 1.2, 0, 2) '1.2
        AddVdOther(TABLES, P1, P2, k, i, 0.868, 0, 2) '0.868
        AddVdOther(TABLES, P1, P2, k, i, 0.641, 0, 2) '0.641
        AddVdOther(TABLES, P1, P2, k, i, 0.443, 0, 2) '0.443
        AddVdOther(TABLES, P1, P2, k, i, 0.32, 0, 2) '0.32
        AddVdOther(TABLES, P1, P2, k, i, 0.253, 0, 2) '0.253
        AddVdOther(TABLES, P1, P2, k, i, 0.206, 0, 2) '0.206
        AddVdOther(TABLES, P1, P2, k, i, 0.164, 0, 2) '0.164
        AddVdOther(TABLES, P1, P2, k, i, 0.125, 0, 2) '0.125
        AddVdOther(TABLES, P1, P2, k, i, 0.1, 0, 2) '0.1
        AddVdOther(TABLES, P1, P2, k, i, 0.0778, 0, 2) '0.0778
        AddVdOther(TABLES, P1, P2, k, i, 0.0605, 0, 2) '0.0605
        AddVdOther(TABLES, P1, P2, k, i, 0.0469, 0, 2) '0.0469
        AddVdOther(TABLES, P1, P2, k, i, 0.0367, 0, 2) '0.0367


        ' 2 Trypolikes
        k = "1/2/3"
        TABLES(P1).add(k, New ArrayList)
        TABLES(P1).item(k).add(25)
        TABLES(P1).item(k).add(35)
        TABLES(P1).item(k).add(50)
        TABLES(P1).item(k).add(70)
        TABLES(P1).item(k).add(95)
        TABLES(P1).item(k).add(120)
        TABLES(P1).item(k).add(150)
        TABLES(P1).item(k).add(185)
        TABLES(P1).item(k).add(240)
        TABLES(P1).item(k).add(300)
        TABLES(P1).item(k).add(400)
        TABLES(P1).item(k).add(500)
        TABLES(P1).item(k).add(630)
        TABLES(P1).item(k).add(800)

        i = 0
        AddIt(TABLES, P1, P2, k, i, 87) 'NAYY J N  25              ( 32 x  1 )
        AddIt(TABLES, P1, P2, k, i, 107) 'NAYY J N  35              ( 32 x  1 )
        AddIt(TABLES, P1, P2, k, i, 131) 'NAYY J N  50              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 166) 'NAYY J N  70              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 205) 'NAYY J N  95              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 239) 'NAYY J N 120              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 246) 'NAYY J N 150              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 317) 'NAYY J N 185              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 378) 'NAYY J N 240              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 437) 'NAYY J N 300              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 513) 'NAYY J N 400              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 600) 'NAYY J N 500              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 701) 'NAYY J N 630              ( 50 x  1 )
        AddIt(TABLES, P1, P2, k, i, 809) 'NAYY J N 800              ( 50 x  1 )
        i = 0
        ' √3 replaces the 2 used under 1/1/1; these are the standard phase factors, 2 for a
        ' single-phase go-and-return loop and √3 for three-phase. At 70, 0.443 × 2 = 0.886 while
        ' 0.443 × √3 ≈ 0.767.
        AddVdOther(TABLES, P1, P2, k, i, 1.2, 0, Math.Sqrt(3))  'NAYY J N  25   (    25      ( 3 ph ) )  1.2
        AddVdOther(TABLES, P1, P2, k, i, 0.868, 0, Math.Sqrt(3))  'NAYY J N  35   (    35      ( 3 ph ) )  0.868
        AddVdOther(TABLES, P1, P2, k, i, 0.641, 0, Math.Sqrt(3))  'NAYY J N  50   (    50      ( 3 ph ) )  0.641
        AddVdOther(TABLES, P1, P2, k, i, 0.443, 0, Math.Sqrt(3))  'NAYY J N  70   (    70      ( 3 ph ) )  0.443
        AddVdOther(TABLES, P1, P2, k, i, 0.32, 0, Math.Sqrt(3))  'NAYY J N  95   (    95      ( 3 ph ) )  0.32
        AddVdOther(TABLES, P1, P2, k, i, 0.253, 0, Math.Sqrt(3))  'NAYY J N 120   (   120      ( 3 ph ) )  0.253
        AddVdOther(TABLES, P1, P2, k, i, 0.206, 0, Math.Sqrt(3))  'NAYY J N 150   (   150      ( 3 ph ) )  0.206
        AddVdOther(TABLES, P1, P2, k, i, 0.164, 0, Math.Sqrt(3))  'NAYY J N 185   (   185      ( 3 ph ) )  0.164
        AddVdOther(TABLES, P1, P2, k, i, 0.125, 0, Math.Sqrt(3))  'NAYY J N 240   (   240      ( 3 ph ) )  0.125
        AddVdOther(TABLES, P1, P2, k, i, 0.1, 0, Math.Sqrt(3))  'NAYY J N 300   (   300      ( 3 ph ) )  0.1
        AddVdOther(TABLES, P1, P2, k, i, 0.0778, 0, Math.Sqrt(3))  'NAYY J N 400   (   400      ( 3 ph ) )  0.0778
        AddVdOther(TABLES, P1, P2, k, i, 0.0605, 0, Math.Sqrt(3))  'NAYY J N 500   (   500      ( 3 ph ) )  0.0605
        AddVdOther(TABLES, P1, P2, k, i, 0.0469, 0, Math.Sqrt(3))  'NAYY J N 630   (   630      ( 3 ph ) )  0.0469
        AddVdOther(TABLES, P1, P2, k, i, 0.0367, 0, Math.Sqrt(3))  'NAYY J N 800   (   800      ( 3 ph ) )  0.0367

        '3 Trypolikes suzigeis
        i = 0
        k = "22/1/1"
        TABLES(P1).add(k, New ArrayList)
        TABLES(P1).item(k).add(25)
        TABLES(P1).item(k).add(35)
        TABLES(P1).item(k).add(50)
        TABLES(P1).item(k).add(70)
        TABLES(P1).item(k).add(95)
        TABLES(P1).item(k).add(120)
        TABLES(P1).item(k).add(150)
        TABLES(P1).item(k).add(185)
        TABLES(P1).item(k).add(240)
        TABLES(P1).item(k).add(300)
        TABLES(P1).item(k).add(400)
        TABLES(P1).item(k).add(500)
        TABLES(P1).item(k).add(630)
        TABLES(P1).item(k).add(800)

        i = 0
        ' These ratings are not a fixed ratio of the 1/1/1 ones. They are higher up to 185 (106
        ' against 87 at 25) and lower from 240 on (375 against 378, 716 against 809 at 800), so
        ' they cannot be derived by scaling.
        AddIt(TABLES, P1, P2, k, i, 106) 'NAYY 3JN ‐ 0,6/1kV 3x25  ( 3 x  25     V)  NAYY J 3x 25
        AddIt(TABLES, P1, P2, k, i, 127) 'NAYY 3JN ‐ 0,6/1kV 3x35  ( 3 x  35     V)  NAYY J 3x 35
        AddIt(TABLES, P1, P2, k, i, 151) 'NAYY 3JN ‐ 0,6/1kV 3x50  ( 3 x  50     V)  NAYY J 3x 50
        AddIt(TABLES, P1, P2, k, i, 185) 'NAYY 3JN ‐ 0,6/1kV 3x70  ( 3 x  70     V)  NAYY J 3x 70
        AddIt(TABLES, P1, P2, k, i, 222) 'NAYY 3JN ‐ 0,6/1kV 3x95  ( 3 x  95     V)  NAYY J 3x 95
        AddIt(TABLES, P1, P2, k, i, 253) 'NAYY 3JN ‐ 0,6/1kV 3x120  ( 3 x  120     V)  NAYY J 3x 120
        AddIt(TABLES, P1, P2, k, i, 275) 'NAYY 3JN ‐ 0,6/1kV 3x150  ( 3 x  150     V)  NAYY J 3x 150
        AddIt(TABLES, P1, P2, k, i, 322) 'NAYY 3JN ‐ 0,6/1kV 3x185  ( 3 x  185     V)  NAYY J 3x 185
        AddIt(TABLES, P1, P2, k, i, 375) 'NAYY 3JN ‐ 0,6/1kV 3x240  ( 3 x  240     V)  NAYY J 3x 240
        AddIt(TABLES, P1, P2, k, i, 425) 'NAYY 3JN ‐ 0,6/1kV 3x300  ( 3 x  300     V)  NAYY J 3x 300
        AddIt(TABLES, P1, P2, k, i, 487) 'NAYY 3JN ‐ 0,6/1kV 3x400  ( 3 x  400     V)  NAYY J 3x 400
        AddIt(TABLES, P1, P2, k, i, 558) 'NAYY 3JN ‐ 0,6/1kV 3x500  ( 3 x  500     V)  NAYY J 3x 500
        AddIt(TABLES, P1, P2, k, i, 635) 'NAYY 3JN ‐ 0,6/1kV 3x630  ( 3 x  630     V)  NAYY J 3x 630
        AddIt(TABLES, P1, P2, k, i, 716) 'NAYY 3JN ‐ 0,6/1kV 3x800  ( 3 x  800     V)  NAYY J 3x 800

        i = 0
        ' The factors and the multiplier 2 are the same as under 1/1/1; between these two keys
        ' only the ratings differ.
        AddVdOther(TABLES, P1, P2, k, i, 1.2, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x25  ( 3 x  25     V)  NAYY J 3x 25
        AddVdOther(TABLES, P1, P2, k, i, 0.868, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x35  ( 3 x  35     V)  NAYY J 3x 35
        AddVdOther(TABLES, P1, P2, k, i, 0.641, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x50  ( 3 x  50     V)  NAYY J 3x 50
        AddVdOther(TABLES, P1, P2, k, i, 0.443, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x70  ( 3 x  70     V)  NAYY J 3x 70
        AddVdOther(TABLES, P1, P2, k, i, 0.32, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x95  ( 3 x  95     V)  NAYY J 3x 95
        AddVdOther(TABLES, P1, P2, k, i, 0.253, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x120  ( 3 x  120     V)  NAYY J 3x 120
        AddVdOther(TABLES, P1, P2, k, i, 0.206, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x150  ( 3 x  150     V)  NAYY J 3x 150
        AddVdOther(TABLES, P1, P2, k, i, 0.164, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x185  ( 3 x  185     V)  NAYY J 3x 185
        AddVdOther(TABLES, P1, P2, k, i, 0.125, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x240  ( 3 x  240     V)  NAYY J 3x 240
        AddVdOther(TABLES, P1, P2, k, i, 0.1, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x300  ( 3 x  300     V)  NAYY J 3x 300
        AddVdOther(TABLES, P1, P2, k, i, 0.0778, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x400  ( 3 x  400     V)  NAYY J 3x 400
        AddVdOther(TABLES, P1, P2, k, i, 0.0605, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x500  ( 3 x  500     V)  NAYY J 3x 500
        AddVdOther(TABLES, P1, P2, k, i, 0.0469, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x630  ( 3 x  630     V)  NAYY J 3x 630
        AddVdOther(TABLES, P1, P2, k, i, 0.0367, 0, 2) 'NAYY 3JN ‐ 0,6/1kV 3x800  ( 3 x  800     V)  NAYY J 3x 800


        ' 4 Trypolikes ipodiplasiwmenoi
        k = "22/2/3"
        TABLES(P1).add(k, New ArrayList)
        TABLES(P1).item(k).add(25)
        TABLES(P1).item(k).add(35)
        TABLES(P1).item(k).add(50)
        TABLES(P1).item(k).add(70)
        TABLES(P1).item(k).add(95)
        TABLES(P1).item(k).add(120)
        TABLES(P1).item(k).add(150)
        TABLES(P1).item(k).add(185)
        TABLES(P1).item(k).add(240)
        TABLES(P1).item(k).add(300)
        TABLES(P1).item(k).add(400)
        TABLES(P1).item(k).add(500)
        TABLES(P1).item(k).add(630)
        TABLES(P1).item(k).add(800)

        i = 0
        AddIt(TABLES, P1, P2, k, i, 106) 'NAYY 3JN ‐ 0,6/1kV 3x25  ( 3 x  25     V)  NAYY J 3x 25
        AddIt(TABLES, P1, P2, k, i, 127) 'NAYY 3JN ‐ 0,6/1kV 3x35  ( 3 x  35     V)  NAYY J 3x 35
        AddIt(TABLES, P1, P2, k, i, 151) 'NAYY 3JN ‐ 0,6/1kV 3x50  ( 3 x  50     V)  NAYY J 3x 50
        AddIt(TABLES, P1, P2, k, i, 185) 'NAYY 3JN ‐ 0,6/1kV 3x70  ( 3 x  70     V)  NAYY J 3x 70
        AddIt(TABLES, P1, P2, k, i, 222) 'NAYY 3JN ‐ 0,6/1kV 3x95  ( 3 x  95     V)  NAYY J 3x 95
        AddIt(TABLES, P1, P2, k, i, 253) 'NAYY 3JN ‐ 0,6/1kV 3x120  ( 3 x  120     V)  NAYY J 3x 120
        AddIt(TABLES, P1, P2, k, i, 275) 'NAYY 3JN ‐ 0,6/1kV 3x150  ( 3 x  150     V)  NAYY J 3x 150
        AddIt(TABLES, P1, P2, k, i, 322) 'NAYY 3JN ‐ 0,6/1kV 3x185  ( 3 x  185     V)  NAYY J 3x 185
        AddIt(TABLES, P1, P2, k, i, 375) 'NAYY 3JN ‐ 0,6/1kV 3x240  ( 3 x  240     V)  NAYY J 3x 240
        AddIt(TABLES, P1, P2, k, i, 425) 'NAYY 3JN ‐ 0,6/1kV 3x300  ( 3 x  300     V)  NAYY J 3x 300
        AddIt(TABLES, P1, P2, k, i, 487) 'NAYY 3JN ‐ 0,6/1kV 3x400  ( 3 x  400     V)  NAYY J 3x 400
        AddIt(TABLES, P1, P2, k, i, 558) 'NAYY 3JN ‐ 0,6/1kV 3x500  ( 3 x  500     V)  NAYY J 3x 500
        AddIt(TABLES, P1, P2, k, i, 635) 'NAYY 3JN ‐ 0,6/1kV 3x630  ( 3 x  630     V)  NAYY J 3x 630
        AddIt(TABLES, P1, P2, k, i, 716) 'NAYY 3JN ‐ 0,6/1kV 3x800  ( 3 x  800     V)  NAYY J 3x 800

        i = 0
        ' The factors and √3 are the same as under 1/2/3; the ratings above are the same as under
        ' 22/1/1.
        AddVdOther(TABLES, P1, P2, k, i, 1.2, 0, Math.Sqrt(3))  'NAYY J 3x 25   (    25      ( 3 ph ) )  1.2
        AddVdOther(TABLES, P1, P2, k, i, 0.868, 0, Math.Sqrt(3))  'NAYY J 3x 35   (    35      ( 3 ph ) )  0.868
        AddVdOther(TABLES, P1, P2, k, i, 0.641, 0, Math.Sqrt(3))  'NAYY J 3x 50   (    50      ( 3 ph ) )  0.641
        AddVdOther(TABLES, P1, P2, k, i, 0.443, 0, Math.Sqrt(3))  'NAYY J 3x 70   (    70      ( 3 ph ) )  0.443
        AddVdOther(TABLES, P1, P2, k, i, 0.32, 0, Math.Sqrt(3))  'NAYY J 3x 95   (    95      ( 3 ph ) )  0.32
        AddVdOther(TABLES, P1, P2, k, i, 0.253, 0, Math.Sqrt(3))  'NAYY J 3x 120   (   120      ( 3 ph ) )  0.253
        AddVdOther(TABLES, P1, P2, k, i, 0.206, 0, Math.Sqrt(3))  'NAYY J 3x 150   (   150      ( 3 ph ) )  0.206
        AddVdOther(TABLES, P1, P2, k, i, 0.164, 0, Math.Sqrt(3))  'NAYY J 3x 185   (   185      ( 3 ph ) )  0.164
        AddVdOther(TABLES, P1, P2, k, i, 0.125, 0, Math.Sqrt(3))  'NAYY J 3x 240   (   240      ( 3 ph ) )  0.125
        AddVdOther(TABLES, P1, P2, k, i, 0.1, 0, Math.Sqrt(3))  'NAYY J 3x 300   (   300      ( 3 ph ) )  0.1
        AddVdOther(TABLES, P1, P2, k, i, 0.0778, 0, Math.Sqrt(3))  'NAYY J 3x 400   (   400      ( 3 ph ) )  0.0778
        AddVdOther(TABLES, P1, P2, k, i, 0.0605, 0, Math.Sqrt(3))  'NAYY J 3x 500   (   500      ( 3 ph ) )  0.0605
        AddVdOther(TABLES, P1, P2, k, i, 0.0469, 0, Math.Sqrt(3))  'NAYY J 3x 630   (   630      ( 3 ph ) )  0.0469
        AddVdOther(TABLES, P1, P2, k, i, 0.0367, 0, Math.Sqrt(3))  'NAYY J 3x 800   (   800      ( 3 ph ) )  0.0367

        ' Keys here are Double, while the cross-sections in the ArrayLists are boxed Integers. A
        ' lookup only hits on an exact value, so a computed size like 25.0000001 finds nothing.
        Dim TABLES2 As New Dictionary(Of Double, Double)
        TABLES.Add("NAYY_S_B_DC", TABLES2)
        ' Each DC value is exactly twice the per-conductor factor used in the series above: 2.4 =
        ' 2 × 1.2 at 25, 0.886 = 2 × 0.443 at 70, 0.0734 = 2 × 0.0367 at 800. A correction to one
        ' table needs the same correction in the other.
        TABLES2.Add(25, 2.4) '(L/S)       (0,6/1.0kV)                     alluminium
        TABLES2.Add(35, 1.736)
        TABLES2.Add(50, 1.282)
        TABLES2.Add(70, 0.886)
        TABLES2.Add(95, 0.64)
        TABLES2.Add(120, 0.506)
        TABLES2.Add(150, 0.412)
        TABLES2.Add(185, 0.328)
        TABLES2.Add(240, 0.25)
        TABLES2.Add(300, 0.2)
        TABLES2.Add(400, 0.1556)
        TABLES2.Add(500, 0.121)
        TABLES2.Add(630, 0.0938)
        TABLES2.Add(800, 0.0734)

        ' The result is 0 on every path; any failure surfaces only as an exception.
        Return 0
    End Function


End Module
