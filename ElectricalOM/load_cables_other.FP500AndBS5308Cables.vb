' Builds catalogue entries for two armoured copper cable types, each a Hashtable of string-keyed
' properties appended to a collection the caller supplies. Each Sub creates its entry, stores it
' in cables under the key cables.Count and only then fills it, so the entry is already reachable
' while it is being populated. That integer key stays unique only while every entry is added the
' same way; a repeated key makes Hashtable.Add throw. The FP500 loader also reads the shared
' ElectricalCalc flag, so the armour coefficients it stores reflect that flag at load time only.
Partial Module load_cables_other

    ''' <summary>
    ''' Calling this twice does not replace the first entry; it adds a second, identical one under
    ''' the next count key.
    ''' </summary>
    Public Sub load_cable_PrysmianFP500(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        ' The entry is stored by reference, so every Add below is still visible through cables;
        ' with three entries already present, this one gets key 3.
        cables.Add(cables.Count, cable)
        cable.Add("description", "Prysmian FP500 Fire Resistant Control Cable")
        cable.Add("description_en", "Prysmian FP500 Fire Resistant Control Cable")
        cable.Add("description_new", "Prysmian FP500 Fire Resistant Control Cable")
        cable.Add("description_new_en", "Prysmian FP500 Fire Resistant Control Cable")
        cable.Add("short_description", "FP500/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("FP", True)
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Prysmian")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")
        cable.Add("Run70", 2)
        cable.Add("code", "FP500/M/Cu")
        cable.Add("code_tables", "XLPE90/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")


        ' These two limits exist only on the FP500 entry; the BS5308 entry has no such keys.
        cable.Add("ItLimitsMin", 1.5)
        cable.Add("ItLimitsMax", 2.5)
        cable.Add("categories", New Integer() _
        {1, 4, 5, 6, 8})


        cable.Add("methods", New String() _
        {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", _
         "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "S23_3", "S23_4", "U21_1", "U21_2", "V22_1", "V22_2", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        ' Exactly one branch adds each coefficient key, because a second Add of the same key would
        ' throw. The values are copied into the entry now, so changing ElectricalCalc afterwards
        ' leaves entries that are already loaded unchanged.
        If ElectricalOMCommon.Electrical2OMeditionFunctions.ElectricalCalc = False Then
            cable.Add("armourCoefficientR", 0.199771)
            cable.Add("armourCoefficientX", 0.0003)
        Else
            cable.Add("armourCoefficientR", 0.159)
            cable.Add("armourCoefficientX", 0)
        End If


        ' The keys in these tables are Double cross-sections, so a lookup must pass a Double:
        ' under Hashtable's key comparison a boxed Integer 16 does not equal Double 16.0, and the
        ' lookup returns Nothing. The .add calls below are late-bound on the Object that the
        ' indexer returns.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)

        cable("armourSections2core").add(1.5, 15)
        cable("armourSections2core").add(2.5, 17)
        cable("armourSections2core").add(4.0, 19)
        cable("armourSections2core").add(6.0, 22)
        cable("armourSections2core").add(10.0, 26)
        cable("armourSections2core").add(16.0, 42)
        cable("armourSections2core").add(25.0, 42)
        cable("armourSections2core").add(35.0, 60)
        cable("armourSections2core").add(50.0, 68)
        cable("armourSections2core").add(70.0, 80)
        cable("armourSections2core").add(95.0, 113)
        cable("armourSections2core").add(120.0, 125)
        cable("armourSections2core").add(150.0, 138)
        cable("armourSections2core").add(185.0, 191)
        cable("armourSections2core").add(240.0, 215)
        cable("armourSections2core").add(300.0, 235)
        cable("armourSections2core").add(400.0, 265)


        cable("armourSections3core").add(1.5, 16)
        cable("armourSections3core").add(2.5, 19)
        cable("armourSections3core").add(4.0, 20)
        cable("armourSections3core").add(6.0, 23)
        cable("armourSections3core").add(10.0, 39)
        cable("armourSections3core").add(16.0, 45)
        cable("armourSections3core").add(25.0, 62)
        cable("armourSections3core").add(35.0, 68)
        cable("armourSections3core").add(50.0, 78)
        cable("armourSections3core").add(70.0, 90)
        cable("armourSections3core").add(95.0, 128)
        cable("armourSections3core").add(120.0, 141)
        cable("armourSections3core").add(150.0, 201)
        cable("armourSections3core").add(185.0, 220)
        cable("armourSections3core").add(240.0, 250)
        cable("armourSections3core").add(300.0, 269)
        cable("armourSections3core").add(400.0, 304)

        cable("armourSections4core").add(1.5, 17)
        cable("armourSections4core").add(2.5, 20)
        cable("armourSections4core").add(4.0, 22)
        cable("armourSections4core").add(6.0, 36)
        cable("armourSections4core").add(10.0, 42)
        cable("armourSections4core").add(16.0, 50)
        cable("armourSections4core").add(25.0, 70)
        cable("armourSections4core").add(35.0, 78)
        cable("armourSections4core").add(50.0, 90)
        cable("armourSections4core").add(70.0, 131)
        cable("armourSections4core").add(95.0, 147)
        cable("armourSections4core").add(120.0, 206)
        cable("armourSections4core").add(150.0, 230)
        cable("armourSections4core").add(185.0, 255)
        cable("armourSections4core").add(240.0, 289)
        cable("armourSections4core").add(300.0, 319)
        cable("armourSections4core").add(400.0, 452)


        ' The 5-core table is created after the other three but uses the same Double keys.
        cable.Add("armourSections5core", New Hashtable)

        cable("armourSections5core").add(1.5, 19)
        cable("armourSections5core").add(2.5, 22)
        cable("armourSections5core").add(4.0, 25)
        cable("armourSections5core").add(6.0, 40)
        cable("armourSections5core").add(10.0, 46)
        cable("armourSections5core").add(16.0, 72)
        cable("armourSections5core").add(25.0, 88)
        cable("armourSections5core").add(35.0, 100)
        cable("armourSections5core").add(50.0, 144)
        cable("armourSections5core").add(70.0, 166)
        ' Math.Round returns Double, so from 95 upward this table stores Doubles while the smaller
        ' sizes store Integers. For example, 188.16 becomes 188.0 and 578.56 becomes 579.0. A
        ' consumer that unboxes these values with DirectCast to Integer would throw on these rows.
        cable("armourSections5core").add(95.0, Math.Round(188.16))
        cable("armourSections5core").add(120.0, Math.Round(263.68))
        cable("armourSections5core").add(150.0, Math.Round(294.4))
        cable("armourSections5core").add(185.0, Math.Round(326.4))
        cable("armourSections5core").add(240.0, Math.Round(369.92))
        cable("armourSections5core").add(300.0, Math.Round(408.32))
        cable("armourSections5core").add(400.0, Math.Round(578.56))

        ' The k value is paired with the XLPE armour working temperature from Globals, while the
        ' BS5308 entry pairs a different k with the PVC constant.
        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_XLPE)

    End Sub

    ''' <summary>
    ''' Uses the same register-then-fill pattern as the FP500 loader, but with no calculation-mode
    ''' branch, so its armour coefficients are the same whatever ElectricalCalc holds.
    ''' </summary>
    Public Sub load_cable_BS5308(ByRef cables As Hashtable)

        Dim cable As Hashtable = Nothing
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("description", "BS5308 Part 2 Type 2 Armoured Instrumentation Cable")
        cable.Add("description_en", "BS5308 Part 2 Type 2 Armoured Instrumentation Cable")
        cable.Add("description_new", "BS5308 Part 2 Type 2 Armoured Instrumentation Cable")
        cable.Add("description_new_en", "BS5308 Part 2 Type 2 Armoured Instrumentation Cable")
        cable.Add("short_description", "BS5308/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("FP", True)
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "BS5308")
        cable.Add("table_A", "BS5308_A")
        cable.Add("table_V", "BS5308_B")
        cable.Add("table_DC", "BS5308_B_DC")


        ' This entry gets no code_tables, Run70, ItLimitsMin or ItLimitsMax keys, so reading them
        ' through the Hashtable indexer yields Nothing rather than raising an error.
        cable.Add("code", "BS5308/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")


        cable.Add("categories", New Integer() _
        {1, 2, 3, 6, 7, 8})

        cable.Add("methods", New String() _
        {"A1_14", "A1_15", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "E5_4", "E5_5", "A1_36", "A1_37", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", "F6_4", "F6_5", "D4_7", "D4_8", "D4_9", "D4_10", "G7_8", "G7_9", "H8_8", "H8_9", "H8_16", "H8_17", "H8_10", "H8_11", "I9_8", "I9_9", "K11_14", "K11_15", "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", _
         "M13_8", "M13_9", "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})

        ' Entries alternate between two patterns, while methods_table1ph below repeats a single
        ' pattern throughout; the FP500 entry carries neither array.
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3"})
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1"})


        ' Both coefficients are fixed here, unlike the FP500 entry, where they depend on the
        ' calculation mode.
        cable.Add("armourCoefficientR", 0.159)
        cable.Add("armourCoefficientX", 0.0003)
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        cable.Add("armourSections5core", New Hashtable)

        ' Each armour table holds a single 0.75 row with Double values, so a lookup for any other
        ' cross-section returns Nothing.
        cable("armourSections2core").add(0.75, 7.5)
        cable("armourSections3core").add(0.75, 8.0)
        cable("armourSections4core").add(0.75, 8.5)
        cable("armourSections5core").add(0.75, 8.5)

        ' As with FP500, this k value is stored next to a working-temperature constant from
        ' Globals, here the PVC one, to match this cable's PVC insulation.
        cable.Add("k_CPC_ARMOUR", 51)
        cable.Add("temp_CPC_ARMOUR", Globals.Cable_Working_Temp.ARMOUR_PVC)

    End Sub


End Module
