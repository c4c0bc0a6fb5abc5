' Appends two copper multicore, steel-tape-armoured cable definitions, one XLPE rated 90 °C and
' one PVC rated 70 °C, to a shared catalogue Hashtable. Each definition is its own Hashtable of
' string-keyed properties: Greek and English descriptions, temperatures, table identifiers,
' installation-method codes, and armour section tables for 2 to 5 cores keyed by conductor size.
' The global ElectricalCalc flag is read here but not set. It decides whether a methods list is
' stored and which armour coefficients are written. Each entry's catalogue key is the catalogue's
' count at insertion, so the order in which this and other loaders run fixes each cable's key.
Imports ElectricalOMCommon.Electrical2OMeditionFunctions

Partial Module load_cables_other

    ''' <summary>
    ''' Changes the caller's catalogue in place. The parameter is never reassigned, so ByRef makes
    ''' no difference to the caller. Each new key is cables.Count, which stays unique only while the
    ''' existing keys are exactly the integers 0 to Count-1. If that key is already taken,
    ''' Hashtable.Add throws and the definitions after it are not added.
    ''' </summary>
    Public Sub load_cable_STA_Armour(ByRef cables As System.Collections.Hashtable)
        ' The same variable is reused for both definitions. After the second New, the first
        ' definition is still reachable through the catalogue.
        Dim cable As System.Collections.Hashtable = Nothing
        '-------------------------------------------------------------
        ' STA XLPE90/M/Cu
        '--------------------------------------------------------------
        cable = New System.Collections.Hashtable : cables.Add(cables.Count, cable)
        ' The entry is put into the catalogue before it is filled. A Hashtable is a reference
        ' type, so every Add below still lands in the stored object.
        cable.Add("Standard", "EN")
        cable.Add("description", "Πολυπολικά μονωμένα με θερμοσκληραινόμενο υλικό 90 °C και STA θωρακισμένα")
        cable.Add("description_en", "Multicore 90°C thermosetting insulated  Steel Tape Armoured")
        cable.Add("description_new", "Πολυπολικά 90°C XLPE με STA θωράκιση")
        cable.Add("description_new_en", "Multicore 90°C XLPE Steel Tape Armoured")
        cable.Add("short_description", "STA/XLPE90/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' Both maximum temperatures are equal here, and so are both k values below. The PVC entry
        ' gives differing pairs (160/140 and 115/103), so code that reads them must not assume
        ' each pair is equal.
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "IEC")
        ' These table identifiers are plain strings, and in both entries the DC identifier is the
        ' voltage identifier with a _DC suffix.
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")
        ' This is read after the entry was inserted, so Run70 is one more than the entry's own
        ' catalogue key: 1 if the catalogue started empty. The PVC entry has no Run70 key, so
        ' reading it there returns Nothing.
        cable.Add("Run70", cables.Count)
        cable.Add("code", "STA-XLPE90/M/Cu")
        ' code_tables differs from code, so anything looked up through code_tables uses
        ' XLPE90/M/Cu, not the STA-prefixed string.
        cable.Add("code_tables", "XLPE90/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        ' Both entries store the same category array.
        cable.Add("categories", {1, 4, 5, 6, 8})
        ' With ElectricalCalc off, no methods key is written at all, so readers must handle a
        ' missing key rather than an empty array.
        If (ElectricalCalc) Then
            ' The first four codes and the M13, S23, T24, U21 and V22 codes differ from the PVC
            ' entry's list. The A1_29 to A1_37, K11_31 to K11_41 and L117 to L120 codes appear in
            ' both.
            cable.Add("methods", {"A1_4", "A1_5", "K11_4", "K11_5",
                                  "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                  "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                  "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "U21_1", "U21_2", "V22_1", "V22_2",
                                   "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        End If
        ' Both branches write the same two keys, so exactly one R and one X coefficient exist
        ' whichever way ElectricalCalc is set.
        If (Not ElectricalCalc) Then
            cable.Add("armourCoefficientR", 0.199771)
            cable.Add("armourCoefficientX", 0.0003) '----> καλωδίων XLPE 6/10 KV
        Else
            ' In calculation mode R is 0.159, the same as in the PVC entry. X is stored as a boxed
            ' Integer 0, not a Double, so a reader that casts strictly to Double would fail here.
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0)
        End If
        ' One empty Hashtable is created for each core count from 2 to 5, before any filling, so
        ' the lookups below find an existing table.
        cable.Add("armourSections2core", New System.Collections.Hashtable)
        cable.Add("armourSections3core", New System.Collections.Hashtable)
        cable.Add("armourSections4core", New System.Collections.Hashtable)
        cable.Add("armourSections5core", New System.Collections.Hashtable)
        ' cable(...) returns Object, so .add is late bound and resolves to Hashtable.Add at run
        ' time. Keys are Doubles such as 1.5 and 16.0. A lookup with the Integer 16 does not match
        ' the boxed Double key 16.0. Each value is Math.Round of the listed figure, a Double with
        ' no fraction: 7.536 becomes 8 and 18.4632 becomes 18. A repeated size within one table
        ' would throw on Add.
        cable("armourSections2core").add(1.5, Math.Round(7.536))
        cable("armourSections2core").add(2.5, Math.Round(8.164))
        cable("armourSections2core").add(4.0, Math.Round(9.0432))
        cable("armourSections2core").add(6.0, Math.Round(9.5456))
        cable("armourSections2core").add(10.0, Math.Round(10.9272))
        cable("armourSections2core").add(16.0, Math.Round(18.4632))
        cable("armourSections2core").add(25.0, Math.Round(14.3184))
        cable("armourSections2core").add(35.0, Math.Round(15.5116))
        cable("armourSections2core").add(50.0, Math.Round(18.4632))
        cable("armourSections2core").add(70.0, Math.Round(21.1636))
        ' From 95 upward the 2-core and 3-core figures move to a larger range: 21.1636 rounds to
        ' 21, then 62.8 rounds to 63. The 4-core and 5-core tables make that step at 70.
        cable("armourSections2core").add(95.0, Math.Round(62.8))
        cable("armourSections2core").add(120.0, Math.Round(68.923))
        cable("armourSections2core").add(150.0, Math.Round(75.988))
        cable("armourSections2core").add(185.0, Math.Round(84.466))
        cable("armourSections2core").add(240.0, Math.Round(96.555))
        cable("armourSections2core").add(300.0, Math.Round(107.074))
        cable("armourSections2core").add(400.0, Math.Round(118.692))
        ' The 3-core table has the same sizes as the 2-core table, each with its own figure.
        cable("armourSections3core").add(1.5, Math.Round(8.164))
        cable("armourSections3core").add(2.5, Math.Round(8.792))
        cable("armourSections3core").add(4.0, Math.Round(9.4828))
        cable("armourSections3core").add(6.0, Math.Round(9.9852))
        cable("armourSections3core").add(10.0, Math.Round(11.4924))
        cable("armourSections3core").add(16.0, Math.Round(12.874))
        cable("armourSections3core").add(25.0, Math.Round(15.1976))
        cable("armourSections3core").add(35.0, Math.Round(16.4536))
        cable("armourSections3core").add(50.0, Math.Round(19.154))
        cable("armourSections3core").add(70.0, Math.Round(22.3568))
        cable("armourSections3core").add(95.0, Math.Round(64.527))
        cable("armourSections3core").add(120.0, Math.Round(70.964))
        cable("armourSections3core").add(150.0, Math.Round(78.343))
        cable("armourSections3core").add(185.0, Math.Round(86.821))
        cable("armourSections3core").add(240.0, Math.Round(98.125))
        cable("armourSections3core").add(300.0, Math.Round(108.33))
        cable("armourSections3core").add(400.0, Math.Round(119.163))
        ' The 4-core and 5-core tables hold identical pairs in this entry. Keeping them equal
        ' means changing both together.
        cable("armourSections4core").add(1.5, Math.Round(8.792))
        cable("armourSections4core").add(2.5, Math.Round(9.42))
        cable("armourSections4core").add(4.0, Math.Round(10.1108))
        cable("armourSections4core").add(6.0, Math.Round(10.676))
        cable("armourSections4core").add(10.0, Math.Round(12.3716))
        cable("armourSections4core").add(16.0, Math.Round(13.8788))
        cable("armourSections4core").add(25.0, Math.Round(16.4536))
        cable("armourSections4core").add(35.0, Math.Round(16.1396))
        cable("armourSections4core").add(50.0, Math.Round(18.0236))
        cable("armourSections4core").add(70.0, Math.Round(52.124))
        cable("armourSections4core").add(95.0, Math.Round(60.131))
        cable("armourSections4core").add(120.0, Math.Round(67.039))
        cable("armourSections4core").add(150.0, Math.Round(73.319))
        cable("armourSections4core").add(185.0, Math.Round(81.012))
        cable("armourSections4core").add(240.0, Math.Round(90.746))
        cable("armourSections4core").add(300.0, Math.Round(101.422))
        cable("armourSections4core").add(400.0, Math.Round(112.255))
        ' This table repeats the 4-core pairs exactly, for example 70.0 maps to Math.Round(52.124)
        ' = 52.
        cable("armourSections5core").add(1.5, Math.Round(8.792))
        cable("armourSections5core").add(2.5, Math.Round(9.42))
        cable("armourSections5core").add(4.0, Math.Round(10.1108))
        cable("armourSections5core").add(6.0, Math.Round(10.676))
        cable("armourSections5core").add(10.0, Math.Round(12.3716))
        cable("armourSections5core").add(16.0, Math.Round(13.8788))
        cable("armourSections5core").add(25.0, Math.Round(16.4536))
        cable("armourSections5core").add(35.0, Math.Round(16.1396))
        cable("armourSections5core").add(50.0, Math.Round(18.0236))
        cable("armourSections5core").add(70.0, Math.Round(52.124))
        cable("armourSections5core").add(95.0, Math.Round(60.131))
        cable("armourSections5core").add(120.0, Math.Round(67.039))
        cable("armourSections5core").add(150.0, Math.Round(73.319))
        cable("armourSections5core").add(185.0, Math.Round(81.012))
        cable("armourSections5core").add(240.0, Math.Round(90.746))
        cable("armourSections5core").add(300.0, Math.Round(101.422))
        cable("armourSections5core").add(400.0, Math.Round(112.255))
        ' The Integer constant is paired with a working-temperature member from Globals. The PVC
        ' entry uses 51 and ARMOUR_PVC instead.
        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)
        '----------------------------------------------------------------------------------------------
        ' STA PVC70/M/Cu
        ' βασικός πίνακας αποτυπωμένος  aπο τον κατασκευαστή
        '----------------------------------------------------------------------------------------------
        cable = New System.Collections.Hashtable : cables.Add(cables.Count, cable)
        ' The second definition is built the same way. Its key is one more than the XLPE entry's
        ' key if nothing else was added in between.
        cable.Add("Standard", "EN")
        cable.Add("description", "Πολυπολικά μονομένα με θερμοπλαστικό υλικό 70 °C και STA θωρακισμένα")
        cable.Add("description_en", "Multicore 70°C thermoplastic insulated Steel Tape Armoured")
        cable.Add("description_new", "Πολυπολικά 70°C PVC με STA θωράκιση")
        cable.Add("description_new_en", "Multicore 70°C PVC Steel Tape Armoured")
        cable.Add("short_description", "STA/PVC70/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' Here the two maximum temperatures differ, as do the two k values below.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "IEC")
        cable.Add("table_A", "4D4A")
        cable.Add("table_V", "4D4B")
        cable.Add("table_DC", "4D4B_DC")
        cable.Add("code", "STA-PVC70/M/Cu")
        ' Unlike the XLPE entry, code_tables here is not simply code without the STA- prefix.
        ' Lookups through code_tables use SWAPVC70/M/Cu.
        cable.Add("code_tables", "SWAPVC70/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "F")
        ' This is the same category array as the XLPE entry.
        cable.Add("categories", {1, 4, 5, 6, 8})
        If (ElectricalCalc) Then
            ' The first four codes differ from the XLPE entry's (A1_6, A1_7, K11_6, K11_7 instead
            ' of A1_4, A1_5, K11_4, K11_5), as do the M13 to V22 codes.
            cable.Add("methods", {"A1_6", "A1_7", "K11_6", "K11_7",
                                  "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                  "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                  "M13_6", "M13_7", "S23_9", "S23_10", "T24_11", "T24_12", "S23_19", "S23_20", "U21_9", "U21_10", "V22_11", "V22_12",
                                   "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        End If
        ' Both branches store the same X value of 0.0003. Only R depends on ElectricalCalc: about
        ' 0.185614 when off, 0.159 when on.
        If (Not ElectricalCalc) Then
            cable.Add("armourCoefficientR", 0.185613999999999970)
            cable.Add("armourCoefficientX", 0.0003) '----> καλωδίων PVC 600/1000 V
        Else
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0.0003) '----> καλωδίων PVC 600/1000 V
        End If
        ' All four tables are created empty before filling, as in the XLPE entry.
        cable.Add("armourSections2core", New System.Collections.Hashtable)
        cable.Add("armourSections3core", New System.Collections.Hashtable)
        cable.Add("armourSections4core", New System.Collections.Hashtable)
        cable.Add("armourSections5core", New System.Collections.Hashtable)
        '----------------------------------------------------------------------------------------------
        ' 2 καλωδία έχουν την ίδια το ίδιο εμβαθικό σύνθετο καλώδιο.
        '----------------------------------------------------------------------------------------------
        cable("armourSections2core").add(1.5, Math.Round(8.792))
        ' Sizes and order match the XLPE entry's tables. Only the figures differ: 2.5 maps to
        ' Math.Round(9.42) = 9.
        cable("armourSections2core").add(2.5, Math.Round(9.42))
        cable("armourSections2core").add(4.0, Math.Round(10.1736))
        cable("armourSections2core").add(6.0, Math.Round(10.8016))
        cable("armourSections2core").add(10.0, Math.Round(12.1832))
        cable("armourSections2core").add(16.0, Math.Round(13.6904))
        cable("armourSections2core").add(25.0, Math.Round(16.014))
        cable("armourSections2core").add(35.0, Math.Round(17.7724))
        cable("armourSections2core").add(50.0, Math.Round(20.3472))
        cable("armourSections2core").add(70.0, Math.Round(23.0476))
        cable("armourSections2core").add(95.0, Math.Round(67.51))
        cable("armourSections2core").add(120.0, Math.Round(73.633))
        cable("armourSections2core").add(150.0, Math.Round(80.698))
        cable("armourSections2core").add(185.0, Math.Round(89.176))
        cable("armourSections2core").add(240.0, Math.Round(101.265))
        cable("armourSections2core").add(300.0, Math.Round(111.784))
        cable("armourSections2core").add(400.0, Math.Round(123.402))
        ' The 3-core table repeats the 2-core pairs exactly, so the two must be edited together to
        ' stay equal.
        cable("armourSections3core").add(1.5, Math.Round(8.792))
        cable("armourSections3core").add(2.5, Math.Round(9.42))
        cable("armourSections3core").add(4.0, Math.Round(10.1736))
        cable("armourSections3core").add(6.0, Math.Round(10.8016))
        cable("armourSections3core").add(10.0, Math.Round(12.1832))
        cable("armourSections3core").add(16.0, Math.Round(13.6904))
        cable("armourSections3core").add(25.0, Math.Round(16.014))
        cable("armourSections3core").add(35.0, Math.Round(17.7724))
        cable("armourSections3core").add(50.0, Math.Round(20.3472))
        cable("armourSections3core").add(70.0, Math.Round(23.0476))
        cable("armourSections3core").add(95.0, Math.Round(67.51))
        cable("armourSections3core").add(120.0, Math.Round(73.633))
        cable("armourSections3core").add(150.0, Math.Round(80.698))
        cable("armourSections3core").add(185.0, Math.Round(89.176))
        cable("armourSections3core").add(240.0, Math.Round(101.265))
        cable("armourSections3core").add(300.0, Math.Round(111.784))
        cable("armourSections3core").add(400.0, Math.Round(123.402))
        '------------------------------------------------------------------------------------------
        'τα  4 και 5 καλώδια έχουν το ίδιο εμβαδικό
        '------------------------------------------------------------------------------------------
        cable("armourSections4core").add(1.5, Math.Round(9.42))
        ' Here the step to the larger range comes at 70, where 19.6564 rounds to 20 and then 56.52
        ' rounds to 57.
        cable("armourSections4core").add(2.5, Math.Round(10.048))
        cable("armourSections4core").add(4.0, Math.Round(10.8644))
        cable("armourSections4core").add(6.0, Math.Round(11.618))
        cable("armourSections4core").add(10.0, Math.Round(13.1252))
        cable("armourSections4core").add(16.0, Math.Round(14.758))
        cable("armourSections4core").add(25.0, Math.Round(17.3328))
        cable("armourSections4core").add(35.0, Math.Round(17.6468))
        cable("armourSections4core").add(50.0, Math.Round(19.6564))
        cable("armourSections4core").add(70.0, Math.Round(56.52))
        cable("armourSections4core").add(95.0, Math.Round(64.37))
        cable("armourSections4core").add(120.0, Math.Round(70.022))
        cable("armourSections4core").add(150.0, Math.Round(76.773))
        cable("armourSections4core").add(185.0, Math.Round(84.78))
        cable("armourSections4core").add(240.0, Math.Round(94.985))
        ' Between 240 and 300 the figure rises from 94.985 to 117.122, which round to 95 and 117.
        cable("armourSections4core").add(300.0, Math.Round(117.122))
        cable("armourSections4core").add(400.0, Math.Round(130.938))
        ' The 5-core table duplicates the 4-core pairs one for one.
        cable("armourSections5core").add(1.5, Math.Round(9.42))
        cable("armourSections5core").add(2.5, Math.Round(10.048))
        cable("armourSections5core").add(4.0, Math.Round(10.8644))
        cable("armourSections5core").add(6.0, Math.Round(11.618))
        cable("armourSections5core").add(10.0, Math.Round(13.1252))
        cable("armourSections5core").add(16.0, Math.Round(14.758))
        cable("armourSections5core").add(25.0, Math.Round(17.3328))
        cable("armourSections5core").add(35.0, Math.Round(17.6468))
        cable("armourSections5core").add(50.0, Math.Round(19.6564))
        cable("armourSections5core").add(70.0, Math.Round(56.52))
        cable("armourSections5core").add(95.0, Math.Round(64.37))
        cable("armourSections5core").add(120.0, Math.Round(70.022))
        cable("armourSections5core").add(150.0, Math.Round(76.773))
        cable("armourSections5core").add(185.0, Math.Round(84.78))
        cable("armourSections5core").add(240.0, Math.Round(94.985))
        cable("armourSections5core").add(300.0, Math.Round(117.122))
        cable("armourSections5core").add(400.0, Math.Round(130.938))
        ' These are the last two keys of the PVC definition and the last writes the method makes
        ' to the catalogue. They differ from the XLPE entry's 46 and ARMOUR_XLPE.
        cable.Add("k_CPC_ARMOUR", 51)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_PVC)
    End Sub

End Module
