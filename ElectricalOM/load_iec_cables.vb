''' <summary>
''' Builds lookup data for one IEC cable type. mh appends a hashtable of properties to the caller's
''' cables collection. load_tablesIEC_52B_2_4_10_Single fills an entry of the caller's TABLES
''' collection with lists of section sizes and values. The two are tied by one string: the cable's
''' table_A property is "52B_2_4_10_S", the same key the loader stores its table under. Inside that
''' table, each arrangement key such as "4/1/1" maps to an ArrayList of sizes, and
''' load_data_tables17.AddIt is then called once per size with a value and the sectionIndex counter.
''' The loader can run only once per TABLES collection, because Hashtable.Add throws on a key that
''' is already present.
''' </summary>
Module load_iec_cables

    ''' <summary>
    ''' Appends one cable record to cables and fills it with fixed properties. It reads nothing from
    ''' the caller except the current count, so each call adds another identical record under the
    ''' next key.
    ''' </summary>
    Public Sub mh(ByRef cables As Collections.Hashtable)
        Dim cable As Collections.Hashtable = Nothing
        'tag on 13/08/2021
        cable = New Collections.Hashtable
        ' The key is the count before adding: an empty collection gives key 0, and one with three
        ' records gives key 3. If records were ever removed so that the keys were 0 and 2, Count
        ' would be 2 and Add would throw on the duplicate key. The record is stored before it is
        ' filled; since the collection holds a reference to the same Hashtable, the properties
        ' added below still show up through cables.
        cables.Add(cables.Count, cable)

        ' Every property name below is added once; adding the same name twice to this Hashtable
        ' would throw. String keys are matched case-sensitively, so readers must use these exact
        ' spellings.
        cable.Add("Standard", "IEC")
        ' Text properties come in pairs: description and description_new hold Greek text, and the
        ' _en keys hold the English text of the same entry.
        cable.Add("description", "Μονοπολικά μονωμένα με θερμοπλαστικό υλικό 70 °C αθωράκιστα")
        cable.Add("description_en", "Single-core 70°C thermoplastic insulated non-armoured")
        cable.Add("description_new", "Μονοπολικά 70°C PVC χωρίς θωράκιση")
        cable.Add("description_new_en", "Single-core 70°C PVC non-armoured")
        cable.Add("short_description", "IEC-PVC/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "52B")
        ' table_A must stay equal to the key s used in load_tablesIEC_52B_2_4_10_Single, since
        ' that is the only place in this module where the string is also used.
        cable.Add("table_A", "52B_2_4_10_S")
        ' code repeats short_description exactly ("IEC-PVC/S/Cu"), so a change to one should be
        ' checked against the other.
        cable.Add("code", "IEC-PVC/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("flexible", False)
        cable.Add("insulation", "PVC")        'PVC-XLPE-G
        cable.Add("form_code", "A")
        cable.Add("categories", New Integer() {1, 2, 3, 4, 6, 7})
        ' methods has 73 entries, and methods_table and methods_table1ph below have 73 each too,
        ' so position i lines up across all three. A method inserted here needs entries at the
        ' same position in both table arrays, or every later entry shifts. For example, index 0
        ' "D4_1" sits against "1/1/1" and index 1 "D4_2" against "1/2/3" in methods_table.
        cable.Add("methods", New String() {"D4_1", "D4_2", "D4_5", "D4_6", "D4_7", "D4_8", "D4_9", "D4_10", "C3_1", "C3_2", "G7_1", "G7_2", "H8_1", "H8_2", _
                                            "H8_12", "H8_13", "H8_10", "H8_11", "I9_1", "I9_2", "A1_16", "A1_17", "A1_3", "A1_36", "A1_37", "A1_38", _
                                            "A1_29", "A1_30", "A1_31", "K11_14", "K11_15", "K11_3", "K11_31", "K11_32", "K11_33", "K11_34", "K11_35", _
                                            "K11_36", "K11_37", "K11_38", "K11_39", "K11_40", "K11_41", "K11_42", "L12_1", "L12_2", "L12_3", "L12_4", _
                                            "L12_5", "C3_7", "C3_8", "C3_9", "C3_10", "C3_11", "C3_12", "C3_13", "C3_14", "C3_15", "C3_16", "H8_14", _
                                            "H8_15", _
                                            "C3_17", "C3_18", "C3_19", "C3_20", "C3_21", "C3_22", _
                                            "A1_32", "A1_33", "A1_34", "A1_35", _
                                            "T24_1", "T24_2"})  'tag on 13/08/2021
        '52ΝΑ, 52ΝI , 52SA, 52SI
        cable.Add("methods_table", New String() {"1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", _
                                                  "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", _
                                                  "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/2/3", "1/1/1", _
                                                  "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", "1/2/3", "1/1/1", _
                                                  "1/2/3", "1/1/1", "1/2/3", "22/1/1", "22/2/3"})
        ' The single-phase array holds "1/1/1" at positions 0 to 70 and "22/1/1" at the last two.
        ' methods_table differs only where it alternates to "1/2/3": for example, at index 72
        ' ("T24_2") methods_table has "22/2/3", while this array has "22/1/1".
        cable.Add("methods_table1ph", New String() {"1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", _
                                                  "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", _
                                                  "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", _
                                                  "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", "1/1/1", _
                                                  "1/1/1", "1/1/1", "1/1/1", "22/1/1", "22/1/1"})
    End Sub

    ''' <summary>
    ''' Creates TABLES("52B_2_4_10_S") as a Hashtable of arrangement keys. Each key gets an
    ''' ArrayList of sizes, followed by a run of AddIt calls. TABLES(s) returns Object, so the .add
    ''' and .item calls below are resolved at run time. A second call on the same TABLES throws at
    ''' the first Add, because the key already exists.
    ''' </summary>
    Friend Sub load_tablesIEC_52B_2_4_10_Single(ByVal TABLES As Collections.Hashtable)
        'tag on 13/08/2021
        Dim s As String = "52B_2_4_10_S" 'tag 2025
        ' The same cii value is passed to every AddIt call for every arrangement in this table.
        Dim cii As String = "N/A"
        Dim sectionIndex As Integer
        ' The outer key s must be added before any ci entry is added beneath it, since TABLES(s)
        ' is what every following line dereferences.
        TABLES.Add(s, New Collections.Hashtable)
        ' sectionIndex is set to 0 before every run of AddIt calls. Keep that reset in front of any new
        ' arrangement.
        sectionIndex = 0
        Dim ci As String
        ' This arrangement lists sixteen sizes, from 1.5 up to 300, in ascending order.
        ci = "4/1/1" 'single-phase but common structre with three-phase cables
        ' Adding a ci that already exists in TABLES(s) would throw, so each arrangement key
        ' appears once in this method.
        TABLES(s).add(ci, New ArrayList)
        TABLES(s).item(ci).add(1.5)
        TABLES(s).item(ci).add(2.5)
        TABLES(s).item(ci).add(4)
        TABLES(s).item(ci).add(6)
        TABLES(s).item(ci).add(10)
        TABLES(s).item(ci).add(16)
        TABLES(s).item(ci).add(25)
        TABLES(s).item(ci).add(35)
        TABLES(s).item(ci).add(50)
        TABLES(s).item(ci).add(70)
        TABLES(s).item(ci).add(95)
        TABLES(s).item(ci).add(120)
        TABLES(s).item(ci).add(150)
        TABLES(s).item(ci).add(185)
        TABLES(s).item(ci).add(240)
        TABLES(s).item(ci).add(300)
        sectionIndex = 0
        ' Sixteen AddIt calls follow the sixteen sizes one for one in order: 14.5 is listed
        ' against 1.5 and 367 against 300. Keep both lists the same length and order when editing.
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 14.5)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 19.5)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 26)            'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 34)
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 46)            'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 61)
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 80)            'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 99)            'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 119)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 151)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 182)
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 210)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 240)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 273)
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 321)
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 367)        'tag on 20/03/2020

        ' Uses the same sixteen sizes as "4/1/1" with higher values: 17.5 against 1.5 compared
        ' with 14.5, and 458 against 300 compared with 367.
        ci = "3/1/1" 'single-phase but common structre with three-phase cables
        TABLES(s).add(ci, New ArrayList)
        TABLES(s).item(ci).add(1.5)
        TABLES(s).item(ci).add(2.5)
        TABLES(s).item(ci).add(4)
        TABLES(s).item(ci).add(6)
        TABLES(s).item(ci).add(10)
        TABLES(s).item(ci).add(16)
        TABLES(s).item(ci).add(25)
        TABLES(s).item(ci).add(35)
        TABLES(s).item(ci).add(50)
        TABLES(s).item(ci).add(70)
        TABLES(s).item(ci).add(95)
        TABLES(s).item(ci).add(120)
        TABLES(s).item(ci).add(150)
        TABLES(s).item(ci).add(185)
        TABLES(s).item(ci).add(240)
        TABLES(s).item(ci).add(300)
        sectionIndex = 0
        ' As above, one call per size in ascending order, from 17.5 for 1.5 to 458 for 300.
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 17.5)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 24)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 32)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 41)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 57)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 76)          'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 101)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 125)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 151)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 192)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 232)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 269)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 300)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 341)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 400)           'tag on 20/03/2020
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 458)           'tag on 20/03/2020

        ' A third arrangement with the same sixteen sizes from 1.5 to 300.
        ci = "24/1/1"
        TABLES(s).add(ci, New ArrayList)
        TABLES(s).item(ci).add(1.5)
        TABLES(s).item(ci).add(2.5)
        TABLES(s).item(ci).add(4)
        TABLES(s).item(ci).add(6)
        TABLES(s).item(ci).add(10)
        TABLES(s).item(ci).add(16)
        TABLES(s).item(ci).add(25)
        TABLES(s).item(ci).add(35)
        TABLES(s).item(ci).add(50)
        TABLES(s).item(ci).add(70)
        TABLES(s).item(ci).add(95)
        TABLES(s).item(ci).add(120)
        TABLES(s).item(ci).add(150)
        TABLES(s).item(ci).add(185)
        TABLES(s).item(ci).add(240)
        TABLES(s).item(ci).add(300)
        sectionIndex = 0
        ' Sixteen values, from 22 for 1.5 to 379 for 300, again in size order.
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 22)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 29)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 37)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 46)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 60)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 78)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 99)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 119)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 140)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 173)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 204)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 231)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 261)            'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 292)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 336)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 379)           'tag on 04/06/2016

        ' This arrangement starts at 25 and extends beyond 300 to 400, 500 and 630, giving
        ' thirteen sizes instead of sixteen.
        ci = "11/1/1"
        TABLES(s).add(ci, New ArrayList)
        TABLES(s).item(ci).add(25)
        TABLES(s).item(ci).add(35)
        TABLES(s).item(ci).add(50)
        TABLES(s).item(ci).add(70)
        TABLES(s).item(ci).add(95)
        TABLES(s).item(ci).add(120)
        TABLES(s).item(ci).add(150)
        TABLES(s).item(ci).add(185)
        TABLES(s).item(ci).add(240)
        TABLES(s).item(ci).add(300)
        TABLES(s).item(ci).add(400)
        TABLES(s).item(ci).add(500)
        TABLES(s).item(ci).add(630)
        sectionIndex = 0
        ' Thirteen values match the thirteen sizes above: 131 for 25, rising to 1005 for 630.
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 131)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 162)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 196)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 251)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 304)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 352)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 406)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 463)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 546)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 629)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 754)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 868)           'tag on 04/06/2016
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 1005)           'tag on 04/06/2016

        ' Same thirteen sizes as "11/1/1", from 25 to 630.
        ci = "11/2/3"
        TABLES(s).add(ci, New ArrayList) 'still does not exist in IEC FDIS 2021 version
        TABLES(s).item(ci).add(25)      'tag on 15/04/2013
        TABLES(s).item(ci).add(35)      'tag on 15/04/2013
        TABLES(s).item(ci).add(50)      'tag on 15/04/2013
        TABLES(s).item(ci).add(70)      'tag on 15/04/2013
        TABLES(s).item(ci).add(95)      'tag on 15/04/2013
        TABLES(s).item(ci).add(120)     'tag on 15/04/2013
        TABLES(s).item(ci).add(150)     'tag on 15/04/2013
        TABLES(s).item(ci).add(185)     'tag on 15/04/2013
        TABLES(s).item(ci).add(240)     'tag on 15/04/2013
        TABLES(s).item(ci).add(300)     'tag on 15/04/2013
        TABLES(s).item(ci).add(400)     'tag on 15/04/2013
        TABLES(s).item(ci).add(500)     'tag on 04/04/2013
        TABLES(s).item(ci).add(630)     'tag on 04/04/2013
        sectionIndex = 0
        ' Below 300 these values are lower than those for "11/1/1" (114 against 131 for size 25).
        ' From size 300 upward the two lists are identical: 629, 754, 868 and 1005.
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 114)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 143)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 174)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 225)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 275)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 321)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 372)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 427)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 507)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 629)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 754)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 868)          'tag on 15/04/2013
        load_data_tables17.AddIt(TABLES, s, cii, ci, sectionIndex, 1005)          'tag on 04/04/2013
    End Sub

End Module
