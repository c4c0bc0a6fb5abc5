' Builds two SANS copper multicore armoured cable records, one insulated with PVC and one with
' XLPE, each flagged as carrying an earth continuity conductor, and appends them to the caller's
' collection of cable definitions. Each record is a Hashtable of string keys holding descriptions,
' temperature limits, fault constants, standard table names, parallel installation method lists
' and per-core armour section tables. The caller's collection is the only state changed. Records
' are keyed by the collection's count at the moment each is added, so they land after whatever
' earlier loaders put in.
Partial Module load_cables_other
    ''' <summary>
    ''' Keys come from cables.Count just before each Add. If the caller's table holds keys 0 to n-1,
    ''' the two records become n and n+1. If a key equal to the current count already exists,
    ''' Hashtable.Add throws ArgumentException and the rest of the records are not added. Calling
    ''' this twice appends the same records again under new keys.
    ''' </summary>
    Public Sub load_cable_ecc_sa(ByRef cables As Hashtable)


        Dim cable As Hashtable = Nothing

        'Multicore & sector PVC/SWA/PVC cables without Neutral with Sections from 1.5 mm² up to 400 mm²
        cable = New Hashtable
        ' The empty record goes into cables before it is filled. Because the Hashtable holds the
        ' reference, the keys added below are still seen through cables. An exception part way
        ' through would leave a partly filled record in the collection.
        cables.Add(cables.Count, cable)
        ' Every key is added with Add, so repeating a key within one record throws. Keys are
        ' case-sensitive strings that readers must match exactly.
        cable.Add("Standard", "SANS")
        cable.Add("description", "Multicore PVC SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("description_en", "Multicore PVC SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("description_new", "Multicore PVC SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("description_new_en", "Multicore PVC SWA with Earth Continuity Conductor in Wire Armour")
        ' short_description and code hold the same text, and its PVC, M and Cu parts match the
        ' insulation, core and element fields.
        cable.Add("short_description", "PVCSWAECC/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        ' Temperatures are stored as Integer. This record uses 160 and 140 for the two maxima
        ' against a normal 70, while the XLPE record uses 250 for both against 90.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)

        ' Here the two phase fault constants differ (115 and 103). The XLPE record repeats 143 in
        ' both, so code choosing either key gets the same value there.
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)

        ' table_V points at the "_B" table rather than a "_V" one, so readers must use the stored
        ' string instead of deriving it from the key name.
        cable.Add("table", "1507-3")
        cable.Add("table_A", "SANS1507-3_A")
        cable.Add("table_V", "SANS1507-3_B")

        cable.Add("ECC", True) 'Contains Earth Continuty Conductor/s
        cable.Add("code", "PVCSWAECC/M/Cu")

        cable.Add("cpc_default", False)

        cable.Add("armour", "Steel/Cu")
        cable.Add("armour_en", "Steel/Cu")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "F")
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})
        ' methods, methods_table and methods_table1ph are parallel arrays of 34 entries each, and
        ' an index into methods picks the matching code in the other two. For example, index 1
        ' ("A1_7") gives "1/7/3" for three-phase and "1/6/1" for single-phase. Changing one array
        ' without the others shifts every later match.
        cable.Add("methods", New String() {"A1_6", "A1_7", "K11_6", "K11_7", "A1_29", "A1_30",
                                            "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                            "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                            "M13_6", "M13_7",
                                            "S23_9", "S23_10", "T24_11", "T24_12",
                                            "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        ' Codes are three slash-separated parts. Entries come in pairs whose last part is "/1"
        ' then "/3", following the pairs in methods.
        cable.Add("methods_table", New String() {"1/6/1", "1/7/3", "11/6/1", "11/7/3",
                                                    "1/6/1", "1/7/3", "1/6/1", "1/7/3", "1/6/1", "1/7/3", "1/6/1", "1/7/3",
                                                    "11/6/1", "11/7/3", "11/6/1", "11/7/3", "11/6/1", "11/7/3", "11/6/1", "11/7/3",
                                                    "13/6/1", "13/7/3",
                                                    "23/9/1", "23/10/3", "24/11/1", "24/12/3",
                                                    "13/6/1", "13/7/3", "13/6/1", "13/7/3", "13/6/1", "13/7/3", "13/6/1", "13/7/3"})
        ' Each "/3" code of a pair is replaced by the "/1" code of the same pair, for example
        ' "1/7/3" becomes "1/6/1" and "23/10/3" becomes "23/9/1". The "/1" entries are unchanged.
        cable.Add("methods_table1ph", New String() {"1/6/1", "1/6/1", "11/6/1", "11/6/1",
                                                    "1/6/1", "1/6/1", "1/6/1", "1/6/1", "1/6/1", "1/6/1", "1/6/1", "1/6/1",
                                                    "11/6/1", "11/6/1", "11/6/1", "11/6/1", "11/6/1", "11/6/1", "11/6/1", "11/6/1",
                                                    "13/6/1", "13/6/1",
                                                    "23/9/1", "23/9/1", "24/11/1", "24/11/1",
                                                    "13/6/1", "13/6/1", "13/6/1", "13/6/1", "13/6/1", "13/6/1", "13/6/1", "13/6/1"})
        ' 18.0 / 1000.0 evaluates to the Double 0.018, while armourCoefficientX is stored as the
        ' Integer 0. Readers should convert the boxed values rather than unbox them as a fixed
        ' type.
        cable.Add("armourCoefficientR", 18.0 / 1000.0) 'Steel/Copper
        cable.Add("armourCoefficientX", 0)

        ' Section tables map a conductor section, stored as a Double key from 1.5 to 400 (17
        ' entries), to an armour value. A lookup must pass a Double, because a boxed Integer 4 is
        ' not equal to the key 4.0 in a Hashtable. A section outside the list returns Nothing.
        cable.Add("armourSections2core", New Hashtable)
        ' cable("armourSections2core") is typed Object, so .add is late bound to Hashtable.Add.
        ' The 1.5 entry's value is an Integer while the rest are Double.
        cable("armourSections2core").add(1.5, 14)
        cable("armourSections2core").add(2.5, 16.5)
        cable("armourSections2core").add(4.0, 18.5)
        cable("armourSections2core").add(6.0, 21.0)
        cable("armourSections2core").add(10.0, 25.0)
        cable("armourSections2core").add(16.0, 27.0)
        ' Sections 25 and 35 share 45.0 here, so values do not strictly rise with section.
        cable("armourSections2core").add(25.0, 45.0)
        cable("armourSections2core").add(35.0, 45.0)
        cable("armourSections2core").add(50.0, 54.0)
        cable("armourSections2core").add(70.0, 77.0)
        cable("armourSections2core").add(95.0, 95.0)
        cable("armourSections2core").add(120.0, 109.0)
        cable("armourSections2core").add(150.0, 115.0)
        cable("armourSections2core").add(185.0, 160.0)
        cable("armourSections2core").add(240.0, 188.0)
        cable("armourSections2core").add(300.0, 216.0)
        cable("armourSections2core").add(400.0, 240.0)

        ' Same keys as the 2-core table, with each value at or above the 2-core one for that
        ' section, e.g. 1.5 gives 14, 15 and 17 for 2, 3 and 4 cores.
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(1.5, 15)
        cable("armourSections3core").add(2.5, 17.5)
        cable("armourSections3core").add(4.0, 20.5)
        cable("armourSections3core").add(6.0, 23.0)
        cable("armourSections3core").add(10.0, 27.0)
        cable("armourSections3core").add(16.0, 32.0)
        cable("armourSections3core").add(25.0, 48.0)
        cable("armourSections3core").add(35.0, 51.0)
        cable("armourSections3core").add(50.0, 62.0)
        cable("armourSections3core").add(70.0, 87.0)
        cable("armourSections3core").add(95.0, 106.0)
        cable("armourSections3core").add(120.0, 121.0)
        cable("armourSections3core").add(150.0, 128.0)
        cable("armourSections3core").add(185.0, 177.0)
        cable("armourSections3core").add(240.0, 207.0)
        cable("armourSections3core").add(300.0, 237.0)
        cable("armourSections3core").add(400.0, 263.0)

        cable.Add("armourSections4core", New Hashtable)
        cable("armourSections4core").add(1.5, 17)
        cable("armourSections4core").add(2.5, 18.5)
        cable("armourSections4core").add(4.0, 22.5)
        cable("armourSections4core").add(6.0, 25.0)
        cable("armourSections4core").add(10.0, 29.0)
        cable("armourSections4core").add(16.0, 36.0)
        cable("armourSections4core").add(25.0, 51.0)
        cable("armourSections4core").add(35.0, 56.0)
        cable("armourSections4core").add(50.0, 70.0)
        cable("armourSections4core").add(70.0, 96.0)
        cable("armourSections4core").add(95.0, 116.0)
        cable("armourSections4core").add(120.0, 132.0)
        cable("armourSections4core").add(150.0, 141.0)
        cable("armourSections4core").add(185.0, 194.0)
        cable("armourSections4core").add(240.0, 226.0)
        cable("armourSections4core").add(300.0, 258.0)
        cable("armourSections4core").add(400.0, 287.0)


        ' The CPC-through-armour constants equal this record's phase fault constants (115 and
        ' 103).
        cable.Add("k_CPC_ARMOUR", 115)
        cable.Add("k2_CPC_ARMOUR", 103)
        ' The working temperature is a Cable_Working_Temp member, ARMOUR_PVC here and ARMOUR_XLPE
        ' in the second record.
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_PVC)


        'Multicore & sector XLPE/SWA/PVC cables without Neutral with Sections from 1.5 mm² up to 400 mm²
        cable = New Hashtable
        ' The second record uses exactly the same key set as the first, so readers can treat both
        ' alike; only the values differ.
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "SANS")
        cable.Add("description", "Multicore XLPE SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("description_en", "Multicore XLPE SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("description_new", "Multicore XLPE SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("description_new_en", "Multicore XLPE SWA with Earth Continuity Conductor in Wire Armour")
        cable.Add("short_description", "XLPESWAECC/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")

        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)

        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)

        ' The XLPE record points at the "1507-4" tables, with the same "_A" and "_B" naming as
        ' before.
        cable.Add("table", "1507-4")
        cable.Add("table_A", "SANS1507-4_A")
        cable.Add("table_V", "SANS1507-4_B")

        cable.Add("ECC", True) 'Contains Earth Continuty Conductor/s
        cable.Add("code", "XLPESWAECC/M/Cu")

        cable.Add("cpc_default", False)

        cable.Add("armour", "Steel/Cu")
        cable.Add("armour_en", "Steel/Cu")
        cable.Add("insulation", "XLPE")
        ' form_code "G" tells this record apart from the PVC one, which uses "F".
        cable.Add("form_code", "G")
        cable.Add("categories", New Integer() {1, 4, 5, 6, 8})
        cable.Add("methods", New String() {"A1_6", "A1_7", "K11_6", "K11_7", "A1_29", "A1_30",
                                            "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37",
                                            "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41",
                                            "M13_6", "M13_7",
                                            "S23_9", "S23_10", "T24_11", "T24_12",
                                            "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})
        ' Index alignment matches the PVC record, but the middle parts differ, e.g. "1/4/1" and
        ' "13/1/1" instead of "1/6/1" and "13/6/1".
        cable.Add("methods_table", New String() {"1/4/1", "1/5/3", "11/4/1", "11/5/3",
                                                    "1/4/1", "1/5/3", "1/4/1", "1/5/3", "1/4/1", "1/5/3", "1/4/1", "1/5/3",
                                                    "11/4/1", "11/5/3", "11/4/1", "11/5/3", "11/4/1", "11/5/3", "11/4/1", "11/5/3",
                                                    "13/1/1", "13/2/3",
                                                    "23/1/1", "23/2/3", "24/1/1", "24/2/3",
                                                    "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3", "13/1/1", "13/2/3"})
        cable.Add("methods_table1ph", New String() {"1/4/1", "1/4/1", "11/4/1", "11/4/1",
                                                    "1/4/1", "1/4/1", "1/4/1", "1/4/1", "1/4/1", "1/4/1", "1/4/1", "1/4/1",
                                                    "11/4/1", "11/4/1", "11/4/1", "11/4/1", "11/4/1", "11/4/1", "11/4/1", "11/4/1",
                                                    "13/1/1", "13/1/1",
                                                    "23/1/1", "23/1/1", "24/1/1", "24/1/1",
                                                    "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1", "13/1/1"})
        cable.Add("armourCoefficientR", 18.0 / 1000.0) 'Steel/Copper
        cable.Add("armourCoefficientX", 0)

        cable.Add("armourSections2core", New Hashtable)
        ' As in the PVC table, the 1.5 value is an Integer (11), and sections 25 and 35 share
        ' 37.0.
        cable("armourSections2core").add(1.5, 11)
        cable("armourSections2core").add(2.5, 12.5)
        cable("armourSections2core").add(4.0, 14.5)
        cable("armourSections2core").add(6.0, 16.0)
        cable("armourSections2core").add(10.0, 20.0)
        cable("armourSections2core").add(16.0, 23.0)
        cable("armourSections2core").add(25.0, 37.0)
        cable("armourSections2core").add(35.0, 37.0)
        cable("armourSections2core").add(50.0, 46.0)
        cable("armourSections2core").add(70.0, 65.0)
        cable("armourSections2core").add(95.0, 83.0)
        cable("armourSections2core").add(120.0, 99.0)
        cable("armourSections2core").add(150.0, 103.0)
        cable("armourSections2core").add(185.0, 142.0)
        cable("armourSections2core").add(240.0, 170.0)
        cable("armourSections2core").add(300.0, 198.0)
        cable("armourSections2core").add(400.0, 221.0)

        ' At 1.5 the 3-core value equals the 2-core one (11). From 2.5 upward, 3-core values
        ' exceed 2-core.
        cable.Add("armourSections3core", New Hashtable)
        cable("armourSections3core").add(1.5, 11)
        cable("armourSections3core").add(2.5, 13.5)
        cable("armourSections3core").add(4.0, 15.5)
        cable("armourSections3core").add(6.0, 18.0)
        cable("armourSections3core").add(10.0, 21.0)
        cable("armourSections3core").add(16.0, 26.0)
        cable("armourSections3core").add(25.0, 39.0)
        cable("armourSections3core").add(35.0, 41.0)
        cable("armourSections3core").add(50.0, 52.0)
        cable("armourSections3core").add(70.0, 72.0)
        cable("armourSections3core").add(95.0, 90.0)
        cable("armourSections3core").add(120.0, 107.0)
        cable("armourSections3core").add(150.0, 112.0)
        cable("armourSections3core").add(185.0, 155.0)
        cable("armourSections3core").add(240.0, 183.0)
        cable("armourSections3core").add(300.0, 213.0)
        cable("armourSections3core").add(400.0, 236.0)

        ' 4-core values are the largest of the three tables at every section, e.g. 400 gives 221,
        ' 236 and 251.
        cable.Add("armourSections4core", New Hashtable)
        cable("armourSections4core").add(1.5, 12)
        cable("armourSections4core").add(2.5, 13.5)
        cable("armourSections4core").add(4.0, 16.5)
        cable("armourSections4core").add(6.0, 19.0)
        cable("armourSections4core").add(10.0, 23.0)
        cable("armourSections4core").add(16.0, 29.0)
        cable("armourSections4core").add(25.0, 42.0)
        cable("armourSections4core").add(35.0, 45.0)
        cable("armourSections4core").add(50.0, 58.0)
        cable("armourSections4core").add(70.0, 79.0)
        cable("armourSections4core").add(95.0, 98.0)
        cable("armourSections4core").add(120.0, 115.0)
        cable("armourSections4core").add(150.0, 122.0)
        cable("armourSections4core").add(185.0, 167.0)
        cable("armourSections4core").add(240.0, 197.0)
        cable("armourSections4core").add(300.0, 229.0)
        cable("armourSections4core").add(400.0, 251.0)

        ' Both CPC constants are 143, matching the phase fault constants of this record.
        cable.Add("k_CPC_ARMOUR", 143)
        cable.Add("k2_CPC_ARMOUR", 143)
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)

    End Sub


End Module
