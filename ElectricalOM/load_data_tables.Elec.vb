' Fills a shared Hashtable with lookup data for one mobile flexible-cable type: two nested
' Hashtables under an "_A" key and a "_B" key, plus a Dictionary of section to DC resistance under
' a "_B_DC" key. Inside the "_A" table, each layout index ("1/1/1" and "1/2/3") maps to an
' ArrayList of 19 conductor sections in ascending order. For each layout, values are then passed
' one per section, in that same order, to AddIt and AddVdOther, together with both keys, the index
' and the item counter. Positions therefore line up across the section list, the AddIt calls and
' the AddVdOther calls, so an entry added or removed in one must be matched in the others.
Partial Module load_cables_other


    ''' <summary>
    ''' TABLES must not already hold any of the three keys added here, because Hashtable.Add and
    ''' Dictionary.Add throw ArgumentException on a duplicate key; calling this twice on the same
    ''' TABLES fails at the first Add, and a Nothing TABLES throws NullReferenceException.
    ''' </summary>
    Function load_tablesH07RN_F_S_60_Mobile(ByVal TABLES As Hashtable)
        Dim key As String = "H07RN-F-S-M-60_A" ' "H07RN-F-S-M-60"
        ' Both keys are passed to every AddIt and AddVdOther call; the "_B_DC" key further down is
        ' written as a literal, so it equals key_link followed by "_DC" only while key_link is
        ' unchanged.
        Dim key_link As String = "H07RN-F-S-M-60_B"

        TABLES.Add(key, New Hashtable)
        TABLES.Add(key_link, New Hashtable)

        ' item is handed to AddIt and AddVdOther and is reset to 0 before every run of those
        ' calls, so each run begins from the same starting value.
        Dim item As Integer = 0

        'INNERLAYER
        Dim index As String = "1/1/1"
        ' TABLES(key) is typed Object, so .add and .item are late-bound calls resolved at run time
        ' on the inner Hashtable and ArrayList; this needs Option Strict Off, and a misspelt
        ' member name fails only when the line runs.
        TABLES(key).add(index, New ArrayList)
        ' The 19 sections listed here set the order followed by the 19 AddIt calls and the 19
        ' AddVdOther calls below, e.g. the first AddIt value, 16, sits at the position of section
        ' 1.5 and the last, 742, at 630.
        TABLES(key).item(index).add(1.5) 'Non-Del
        TABLES(key).item(index).add(2.5) 'Amp_id
        TABLES(key).item(index).add(4) 'Amp_idd
        TABLES(key).item(index).add(6) 'Amp_ab
        TABLES(key).item(index).add(10) 'Amp_abb
        TABLES(key).item(index).add(16) 'Amp_ac
        TABLES(key).item(index).add(25) 'Amp_ad
        TABLES(key).item(index).add(35) 'Amp_ase
        TABLES(key).item(index).add(50) 'Amp_asse
        TABLES(key).item(index).add(70) 'Amp_bse
        TABLES(key).item(index).add(95) 'Amp_bsse
        TABLES(key).item(index).add(120) 'Amp_bsse
        TABLES(key).item(index).add(150) 'Amp_csse
        TABLES(key).item(index).add(185) 'Amp_csse
        TABLES(key).item(index).add(240) 'Amp_dsse
        TABLES(key).item(index).add(300) 'Amp_dsse
        TABLES(key).item(index).add(400) 'Amp_dsssse
        TABLES(key).item(index).add(500) 'Amp_dsssse
        TABLES(key).item(index).add(630) 'Amp_dssssse
        item = 0

        ' Each call's last argument belongs to the section at the same position in the list above,
        ' so this run must stay at 19 calls.
        AddIt(TABLES, key, key_link, index, item, 16)
        AddIt(TABLES, key, key_link, index, item, 25)
        AddIt(TABLES, key, key_link, index, item, 30)
        AddIt(TABLES, key, key_link, index, item, 38)
        AddIt(TABLES, key, key_link, index, item, 53)
        AddIt(TABLES, key, key_link, index, item, 71)
        AddIt(TABLES, key, key_link, index, item, 94)
        AddIt(TABLES, key, key_link, index, item, 117)
        AddIt(TABLES, key, key_link, index, item, 148)
        AddIt(TABLES, key, key_link, index, item, 185)
        AddIt(TABLES, key, key_link, index, item, 222)
        AddIt(TABLES, key, key_link, index, item, 260)
        AddIt(TABLES, key, key_link, index, item, 300)
        AddIt(TABLES, key, key_link, index, item, 341)
        AddIt(TABLES, key, key_link, index, item, 407)
        AddIt(TABLES, key, key_link, index, item, 468)
        AddIt(TABLES, key, key_link, index, item, 553)
        AddIt(TABLES, key, key_link, index, item, 620)
        AddIt(TABLES, key, key_link, index, item, 742)
        'Array For Vd Calculations. at [0] AND [1] we put the currents [at least two currents ] and at [2] ,[3],[4] our x(max 3 now) different I2 (Values Are With Cu).I2 Will Take from the user
        item = 0
        ' The first argument is half the DC resistance listed for the same section in the "_B_DC"
        ' table below, e.g. 30.834 / 2 = 15.417 for 1.5 and 0.066 / 2 = 0.033 for 630; the second
        ' argument is 0 for every section, and the last is 2 in this layout.
        AddVdOther(TABLES, key, key_link, index, item, 15.417, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 9.25, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 5.738, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 3.825, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 2.214, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 1.403, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.904, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.642, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.447, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.315, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.239, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.187, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.15, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.123, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.093, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.074, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.056, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.045, 0, 2)
        AddVdOther(TABLES, key, key_link, index, item, 0.033, 0, 2)

        'CLOSE TOUCH
        index = "1/2/3"
        ' The close-touch layout reuses the same 19 sections under its own index string, since
        ' adding "1/1/1" a second time to TABLES(key) would throw.
        TABLES(key).add(index, New ArrayList)
        TABLES(key).item(index).add(1.5) 'Non-Del
        TABLES(key).item(index).add(2.5) 'Amp_id
        TABLES(key).item(index).add(4) 'Amp_idd
        TABLES(key).item(index).add(6) 'Amp_ab
        TABLES(key).item(index).add(10) 'Amp_abb
        TABLES(key).item(index).add(16) 'Amp_ac
        TABLES(key).item(index).add(25) 'Amp_ad
        TABLES(key).item(index).add(35) 'Amp_ase
        TABLES(key).item(index).add(50) 'Amp_asse
        TABLES(key).item(index).add(70) 'Amp_bse
        TABLES(key).item(index).add(95) 'Amp_bsse
        TABLES(key).item(index).add(120) 'Amp_bsse
        TABLES(key).item(index).add(150) 'Amp_csse
        TABLES(key).item(index).add(185) 'Amp_csse
        TABLES(key).item(index).add(240) 'Amp_dsse
        TABLES(key).item(index).add(300) 'Amp_dsse
        TABLES(key).item(index).add(400) 'Amp_dsssse
        TABLES(key).item(index).add(500) 'Amp_dsssse
        TABLES(key).item(index).add(630) 'Amp_dssssse
        item = 0

        ' Most values are at or below the first layout's, e.g. 20 instead of 25 for 2.5, but 500
        ' gets 634 against 620; 1.5, 4, 400 and 630 keep the same values.
        AddIt(TABLES, key, key_link, index, item, 16)
        AddIt(TABLES, key, key_link, index, item, 20)
        AddIt(TABLES, key, key_link, index, item, 30)
        AddIt(TABLES, key, key_link, index, item, 37)
        AddIt(TABLES, key, key_link, index, item, 52)
        AddIt(TABLES, key, key_link, index, item, 69)
        AddIt(TABLES, key, key_link, index, item, 92)
        AddIt(TABLES, key, key_link, index, item, 114)
        AddIt(TABLES, key, key_link, index, item, 143)
        AddIt(TABLES, key, key_link, index, item, 178)
        AddIt(TABLES, key, key_link, index, item, 210)
        AddIt(TABLES, key, key_link, index, item, 246)
        AddIt(TABLES, key, key_link, index, item, 282)
        AddIt(TABLES, key, key_link, index, item, 319)
        AddIt(TABLES, key, key_link, index, item, 377)
        AddIt(TABLES, key, key_link, index, item, 460)
        AddIt(TABLES, key, key_link, index, item, 553)
        AddIt(TABLES, key, key_link, index, item, 634)
        AddIt(TABLES, key, key_link, index, item, 742)
        'Array For Vd Calculations. at [0] AND [1] we put the currents [at least two currents ] and at [2] ,[3],[4] our x(max 3 now) different I2 (Values Are With Cu).I2 Will Take from the user
        item = 0
        ' These are the same halved resistances as in the first layout; only the last factor
        ' changes, to Math.Sqrt(3) ≈ 1.732 instead of 2, and it is recomputed on each call.
        AddVdOther(TABLES, key, key_link, index, item, 15.417, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 9.25, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 5.738, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 3.825, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 2.214, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 1.403, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.904, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.642, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.447, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.315, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.239, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.187, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.15, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.123, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.093, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.074, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.056, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.045, 0, Math.Sqrt(3))
        AddVdOther(TABLES, key, key_link, index, item, 0.033, 0, Math.Sqrt(3))

        ' Keys are section sizes as Double; integer literals such as 4 widen to 4.0, so a lookup
        ' must use the exact Double value, and reading a missing section through the indexer
        ' throws KeyNotFoundException.
        Dim tableAB_MOBILE As New Dictionary(Of Double, Double) ' <Section, (Rdc)mOhm/m>
        ' The Dictionary is stored before it is filled, which works because TABLES holds a
        ' reference to this same object, so the entries added next are visible through TABLES.
        TABLES.Add("H07RN-F-S-M-60_B_DC", tableAB_MOBILE)
        tableAB_MOBILE.Add(1.5, 30.834)
        tableAB_MOBILE.Add(2.5, 18.5)
        tableAB_MOBILE.Add(4, 11.476)
        tableAB_MOBILE.Add(6, 7.65)
        tableAB_MOBILE.Add(10, 4.428)
        tableAB_MOBILE.Add(16, 2.806)
        tableAB_MOBILE.Add(25, 1.808)
        tableAB_MOBILE.Add(35, 1.284)
        tableAB_MOBILE.Add(50, 0.894)
        tableAB_MOBILE.Add(70, 0.63)
        tableAB_MOBILE.Add(95, 0.478)
        tableAB_MOBILE.Add(120, 0.374)
        tableAB_MOBILE.Add(150, 0.3)
        tableAB_MOBILE.Add(185, 0.246)
        tableAB_MOBILE.Add(240, 0.186)
        tableAB_MOBILE.Add(300, 0.148)
        tableAB_MOBILE.Add(400, 0.112)
        tableAB_MOBILE.Add(500, 0.09)
        tableAB_MOBILE.Add(630, 0.066)

        ' The return type is undeclared and therefore Object, and the result is always 0, so
        ' callers learn of a failure only through an exception.
        Return 0
    End Function

End Module
