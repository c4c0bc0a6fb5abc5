' Builds catalog entries for six cable types through five loaders, each entry being a Hashtable of
' string-keyed properties appended to the caller's cables table under the next integer key. Every
' loader follows the same sequence: create the entry, register it in the catalog at once, then
' fill it in through the held reference. The arrays methods, methods_table and methods_table1ph
' are matched by position, so each installation method code finds its three-phase and single-phase
' table reference at the same index. The module keeps no state of its own, and the order in which
' callers invoke the loaders decides which integer key each entry receives.
Imports ElectricalOM
Namespace Global.MidaTra
Partial Module load_elandcables

    ''' <summary>
    ''' Appends one armoured PVC multicore entry and fills it in place. The caller sees the result
    ''' only through the cables table passed in, because nothing is returned. The key is
    ''' cables.Count, so if the catalog already holds a key equal to its Count (possible when its
    ''' keys are not exactly 0 to Count-1), Hashtable.Add throws an ArgumentException.
    ''' </summary>
    Friend Function load_ElandNYCWYCable(cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        ' The entry is inserted before it is populated, and the catalog holds a reference to this
        ' same Hashtable, so every later Add on cable is visible through the catalog. If a later
        ' Add throws, the partly filled entry stays registered.
        cables.Add(cables.Count, cable)
        ' Keys use the default Hashtable comparer, so they are case-sensitive, and readers must
        ' match the exact spelling, including the capital S in Standard. Adding the same key twice
        ' to one entry throws.
        cable.Add("Standard", "Eland")
        cable.Add("description", "Eland NYCWY PVC 0.6/1kV Power Cable")
        cable.Add("description_en", "Eland NYCWY PVC 0.6/1kV Power Cable")
        cable.Add("description_new", "Eland NYCWY PVC 0.6/1kV Power Cable")
        cable.Add("description_new_en", "Eland NYCWY PVC 0.6/1kV Power Cable")
        ' short_description and code both end with /core/element, built from the core and element
        ' values set just below; here that suffix is /M/Cu.
        cable.Add("short_description", "ElandNYCWY/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        ' On this PVC entry the paired values differ (160 against 140, and 115 against 103). The
        ' XLPE entries further down repeat one value in both slots of each pair.
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        ' table names a base table, while table_A and table_V name separate lookup tables. This
        ' entry has no table_DC key, so a reader asking for it gets Nothing from the Hashtable
        ' indexer rather than an exception.
        cable.Add("table", "NYCWY")
        cable.Add("table_A", "ElandNYCWY_A")
        cable.Add("table_V", "ElandNYCWY_B")
        cable.Add("code", "ElandNYCWY/M/Cu")
        cable.Add("cpc_default", False)
        ' armour holds the localized text and armour_en its English counterpart, so the two values
        ' have to be edited together.
        cable.Add("armour", "Χαλκός")
        cable.Add("armour_en", "Copper")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 4, 6})

        ' The three arrays methods, methods_table and methods_table1ph are read by index, so they
        ' must keep the same length (22 here) and the same order. For example, the 19th code,
        ' S23_1, pairs with 24/1/1 in both tables, and the 20th, S23_2, with 24/2/3 for
        ' three-phase and 24/1/1 for single-phase.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                     "K11_14", "K11_15",
                     "K11_31", "K11_32",
                     "K11_34", "K11_35",
                     "K11_37", "K11_38",
                     "K11_40", "K11_41",
                     "M13_10", "M13_11",
                     "S23_1", "S23_2",
                     "T24_1", "T24_2"})
        ' Within each adjacent pair of methods, the three-phase references alternate x/1/1 and
        ' x/2/3, while the single-phase list below repeats x/1/1. Inserting or removing a method
        ' therefore means editing the same position in all three arrays.
        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "24/1/1", "24/2/3",
                                        "24/1/1", "24/2/3"})
        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "24/1/1", "24/1/1",
                                        "24/1/1", "24/1/1"})

        cable.Add("link", "https://datasheets.example/cables/eland/nycwy-pvc-0-6-1kv-power-cable.pdf")
        ' manuf is set to True on every entry this module creates.
        cable.Add("manuf", True)
        ' IsArmourSheath and all the armour keys that follow appear only on this entry. Readers of
        ' the other five entries get Nothing for them from the indexer.
        cable.Add("IsArmourSheath", True)
        cable.Add("armourCoefficientR", 0.020412)
        cable.Add("armourCoefficientX", 0.020412)
        ' Each armourSectionsNcore table maps a conductor size to an armour section. The 2-, 3-,
        ' 4- and 5-core tables hold identical pairs, so a changed value has to be repeated in
        ' every table it applies to.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        ' cable(...) returns Object, so .add is late-bound and resolves to Hashtable.Add at run
        ' time, which needs Option Strict Off. Keys are Double and values Integer: a lookup with
        ' the Integer 25 misses, because a boxed Integer never equals a boxed Double, while a
        ' lookup with 25.0 returns 16.
        cable("armourSections2core").add(10.0, 10)
        cable("armourSections2core").add(16.0, 16)
        cable("armourSections2core").add(25.0, 16)
        cable("armourSections2core").add(35.0, 16)
        cable("armourSections2core").add(50.0, 25)
        cable("armourSections2core").add(70.0, 35)
        cable("armourSections2core").add(95.0, 50)
        cable("armourSections2core").add(120.0, 70)
        cable("armourSections2core").add(150.0, 70)
        cable("armourSections2core").add(185.0, 95)
        cable("armourSections2core").add(240.0, 120)

        cable("armourSections3core").add(10.0, 10)
        cable("armourSections3core").add(16.0, 16)
        cable("armourSections3core").add(25.0, 16)
        cable("armourSections3core").add(35.0, 16)
        cable("armourSections3core").add(50.0, 25)
        cable("armourSections3core").add(70.0, 35)
        cable("armourSections3core").add(95.0, 50)
        cable("armourSections3core").add(120.0, 70)
        cable("armourSections3core").add(150.0, 70)
        cable("armourSections3core").add(185.0, 95)
        cable("armourSections3core").add(240.0, 120)

        cable("armourSections4core").add(10.0, 10)
        cable("armourSections4core").add(16.0, 16)
        cable("armourSections4core").add(25.0, 16)
        cable("armourSections4core").add(35.0, 16)
        cable("armourSections4core").add(50.0, 25)
        cable("armourSections4core").add(70.0, 35)
        cable("armourSections4core").add(95.0, 50)
        cable("armourSections4core").add(120.0, 70)
        cable("armourSections4core").add(150.0, 70)
        cable("armourSections4core").add(185.0, 95)
        cable("armourSections4core").add(240.0, 120)
        ' The 5-core table is created only after the 4-core one is filled. Hashtable keeps no
        ' insertion order, so this placement has no effect on lookups.
        cable.Add("armourSections5core", New Hashtable)
        cable("armourSections5core").add(10.0, 10)
        cable("armourSections5core").add(16.0, 16)
        cable("armourSections5core").add(25.0, 16)
        cable("armourSections5core").add(35.0, 16)
        cable("armourSections5core").add(50.0, 25)
        cable("armourSections5core").add(70.0, 35)
        cable("armourSections5core").add(95.0, 50)
        cable("armourSections5core").add(120.0, 70)
        cable("armourSections5core").add(150.0, 70)
        cable("armourSections5core").add(185.0, 95)
        cable("armourSections5core").add(240.0, 120)

        ' k_CPC_ARMOUR repeats the 115 used for k1_PhaseFault. The temperature comes from the
        ' Cable_Working_Temp enumeration rather than from a literal.
        cable.add("k_CPC_ARMOUR", 115)
        cable.add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_PVC)
    End Function

    ''' <summary>
    ''' Appends two entries, not one: the EV connection cable at key cables.Count, then a
    ''' photovoltaic cable at the next key. With 7 entries already present, they land at keys 7 and
    ''' 8. Like the loader above, it returns nothing and works only through the passed table.
    ''' </summary>
    Friend Function Load_ElandEVConnectionCable(cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Eland EV Connection Cable")
        cable.Add("description_en", "Eland EV Connection Cable")
        cable.Add("description_new", "Eland EV Connection Cable")
        cable.Add("description_new_en", "Eland EV Connection Cable")
        cable.Add("short_description", "ElandEV/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "ElandEV")
        cable.Add("table_A", "ElandEV_A")
        cable.Add("table_V", "ElandEV_B")
        ' Unlike the NYCWY entry, this one carries table_DC, whose name is the table_V name with
        ' _DC appended.
        cable.Add("table_DC", "ElandEV_B_DC")
        cable.Add("code", "ElandEV/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {2, 3, 4, 6})

        cable.Add("methods", {"C3_3", "C3_4",
                        "G7_6", "G7_7",
                         "H8_6", "H8_7",
                         "H8_12", "H8_13",
                         "H8_10", "H8_11",
                         "I9_6", "I9_7",
                         "K11_1", "K11_2",
                         "K11_3", "K11_31",
                         "K11_32", "K11_33",
                         "K11_34", "K11_35",
                         "K11_36", "K11_37",
                         "K11_38", "K11_39",
                         "K11_40", "K11_41",
                         "S23_11", "S23_12",
                         "T24_13", "T24_14"})
        ' In the K11 block the three-phase references repeat with period three (11/1/1, 11/2/3,
        ' 1/2/3). So K11_1 gets 11/1/1, K11_2 gets 11/2/3, K11_3 gets 1/2/3, K11_31 starts the
        ' cycle again, and so on. The single-phase list gives 11/1/1 to all fourteen K11 codes.
        ' Count positions rather than source lines when pairing, because the two-per-line layout
        ' does not follow this cycle.
        cable.Add("methods_table", {"3/1/1", "3/2/3",
                       "3/1/1", "3/2/3",
                        "3/1/1", "3/2/3",
                        "3/1/1", "3/2/3",
                        "3/1/1", "3/2/3",
                        "3/1/1", "3/2/3",
                        "11/1/1", "11/2/3",
                        "1/2/3", "11/1/1",
                        "11/2/3", "1/2/3",
                        "11/1/1", "11/2/3",
                        "1/2/3", "11/1/1",
                        "11/2/3", "1/2/3",
                        "11/1/1", "11/2/3",
                        "23/1/1", "23/2/3",
                        "23/1/1", "23/2/3"})
        ' The single-phase references switch prefix at the same positions as the three-phase ones:
        ' 3 for the first twelve codes, 11 for the K11 codes and 23 for the S23 and T24 codes.
        cable.Add("methods_table1ph", {"3/1/1", "3/1/1",
                                      "3/1/1", "3/1/1",
                                      "3/1/1", "3/1/1",
                                      "3/1/1", "3/1/1",
                                      "3/1/1", "3/1/1",
                                      "3/1/1", "3/1/1",
                                      "11/1/1", "11/1/1",
                                      "11/1/1", "11/1/1",
                                      "11/1/1", "11/1/1",
                                      "11/1/1", "11/1/1",
                                      "11/1/1", "11/1/1",
                                      "11/1/1", "11/1/1",
                                      "11/1/1", "11/1/1",
                                      "23/1/1", "23/1/1",
                                      "23/1/1", "23/1/1"})

        cable.Add("link", "https://datasheets.example/cables/eland/eland-ev-connection-cable.pdf")
        cable.Add("manuf", True)

        ' Reassigning cable starts the photovoltaic entry. The EV entry is unaffected, because the
        ' catalog already holds its reference, but any Add placed after this line now targets the
        ' new entry.
        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Eland Photovoltaic Solar H1Z2Z2-K Cable")
        cable.Add("description_en", "Eland Photovoltaic Solar H1Z2Z2-K Cable")
        cable.Add("description_new", "Eland Photovoltaic Solar H1Z2Z2-K Cable")
        cable.Add("description_new_en", "Eland Photovoltaic Solar H1Z2Z2-K Cable")
        cable.Add("short_description", "ElandPV-H1Z2Z2-K/S/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "S")
        cable.Add("max_temperature1", 220)
        cable.Add("max_temperature2", 220)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 134)
        cable.Add("k2_PhaseFault", 134)
        cable.Add("table", "ElandPV")
        cable.Add("table_A", "ElandPV-H1Z2Z2-K_A")
        cable.Add("table_V", "ElandPV-H1Z2Z2-K_B")
        cable.Add("table_DC", "ElandPV-H1Z2Z2-K_B_DC")
        cable.Add("code", "ElandPV-H1Z2Z2-K/S/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        ' Only1ph is present only on this entry among the six; the other entries lack the key
        ' altogether.
        cable.Add("Only1ph", True)
        cable.Add("categories", {1, 3, 4, 6})

        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                       "C3_1", "C3_2",
                                       "C3_21", "C3_22",
                                       "H8_6", "H8_7",
                                       "H8_12", "H8_13",
                                       "H8_10", "H8_11",
                                       "H8_14", "H8_15",
                                       "I9_6", "I9_7",
                                       "K11_1", "K11_2",
                                       "K11_3", "K11_31",
                                       "K11_32", "K11_33",
                                       "K11_34", "K11_35",
                                       "K11_36", "K11_37",
                                       "K11_38", "K11_39",
                                       "K11_40", "K11_41",
                                       "M13_10", "M13_11",
                                       "T24_1", "T24_2"})
        ' There are 38 positions in all. The six A1 codes map to 1/x/x, the fourteen C3, H8 and I9
        ' codes to 3/x/x, and positions 21 to 36 to 11/x/x. That block covers all fourteen K11
        ' codes plus M13_10 and M13_11, so the M13 codes use 11/1/1 and 11/2/3 rather than a block
        ' of their own. Only the last two, the T24 codes, map to 24/x/x.
        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "11/1/1", "11/2/3",
                                        "24/1/1", "24/2/3"})

        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "11/1/1", "11/1/1",
                                        "24/1/1", "24/1/1"})


        cable.Add("link", "https://datasheets.example/cables/eland/photovoltaic-solar-h1z2z2-k-cable.pdf")
        cable.Add("manuf", True)
    End Function

    ''' <summary>
    ''' This is a Sub with cables passed ByRef, but the catalog object is never reassigned here. The
    ''' caller therefore sees the same effect as with the ByVal loaders above: one entry appended at
    ''' key cables.Count.
    ''' </summary>
    Friend Sub load_cables_Veriflex_CH(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Veriflex® 2XSL(st) CH LSZH 0.6/1kV")
        cable.Add("description_en", "Veriflex® 2XSL(st) CH LSZH 0.6/1kV")
        cable.Add("description_new", "Veriflex® 2XSL(st) CH LSZH 0.6/1kV")
        cable.Add("description_new_en", "Veriflex® 2XSL(st) CH LSZH 0.6/1kV")
        cable.Add("short_description", "Veriflex 2XSL(st)CH")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 80)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "Eland")
        cable.Add("table_A", "VeriflexCH_A")
        cable.Add("table_V", "VeriflexCH_B")
        cable.Add("table_DC", "VeriflexCH_B_DC")
        ' Here code is not equal to short_description: it drops the space from the name and adds
        ' /M/Cu from the core and element values.
        cable.Add("code", "Veriflex2XSL(st)CH/M/Cu")
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 3, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                       "C3_21", "C3_22",
                                       "H8_6", "H8_7",
                                       "H8_12", "H8_13",
                                       "H8_10", "H8_11",
                                       "I9_6", "I9_7",
                                       "K11_14", "K11_15",
                                       "K11_31", "K11_32",
                                       "K11_34", "K11_35",
                                       "K11_37", "K11_38",
                                       "K11_40", "K11_41",
                                       "M13_10", "M13_11"})
        ' There are 28 positions: the six A1 codes map to 1/x/x, the ten C3, H8 and I9 codes to
        ' 3/x/x, and the ten K11 codes plus the two M13 codes back to 1/x/x. The single-phase list
        ' follows the same prefixes with x/1/1 throughout.
        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "3/1/1", "3/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "3/1/1", "3/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1"})


        cable.Add("link", "https://datasheets.example/cables/eland/veriflex-2xsl-st-ch-lszh-cable-datasheet.pdf")
        cable.Add("manuf", True)

    End Sub

    ''' <summary>
    ''' Appends one PVC control-cable entry. Apart from its descriptions, code and table names, its
    ''' keys and arrays match those of the CY loader below. It also carries flexible_cable, which
    ''' the first four entries lack.
    ''' </summary>
    Friend Sub load_cables_Veriflex_SY(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Veriflex® SY PVC (YSLYSY) Control Cable")
        cable.Add("description_en", "Veriflex® SY PVC (YSLYSY) Control Cable")
        cable.Add("description_new", "Veriflex® SY PVC (YSLYSY) Control Cable")
        cable.Add("description_new_en", "Veriflex® SY PVC (YSLYSY) Control Cable")
        cable.Add("short_description", "VeriflexSY/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "SY")
        cable.Add("table_A", "VeriflexSY_A")
        cable.Add("table_V", "VeriflexSY_B")
        cable.Add("table_DC", "VeriflexSY_B_DC")
        cable.Add("code", "VeriflexSY/M/Cu")
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})
        ' There are 18 codes here: the six A1 codes, ten K11 codes and the two M13 codes, with no
        ' C3, H8, I9, S23 or T24 methods.
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                       "K11_14", "K11_15",
                                       "K11_31", "K11_32",
                                       "K11_34", "K11_35",
                                       "K11_37", "K11_38",
                                       "K11_40", "K11_41",
                                        "M13_10", "M13_11"})
        ' All 18 positions use the 1/ prefix, alternating 1/1/1 and 1/2/3 per method pair. For
        ' example, K11_15 at the eighth position gets 1/2/3 here and 1/1/1 in the single-phase
        ' list.
        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                         "1/1/1", "1/1/1"})

        cable.Add("link", "https://datasheets.example/cables/eland/veriflex-sy-pvc-yslysy-control-cable.pdf")
        cable.Add("manuf", True)
    End Sub

    ''' <summary>
    ''' Appends the CY control-cable entry, which has the same method lists, categories and limits
    ''' as the SY entry but its own table names. A change meant for both method lists has to be made
    ''' in both loaders.
    ''' </summary>
    Friend Sub load_cables_Veriflex_CY(ByRef cables As Hashtable)
        Dim cable As Hashtable = Nothing

        cable = New Hashtable
        cables.Add(cables.Count, cable)
        cable.Add("Standard", "Eland")
        cable.Add("description", "Veriflex® YSLYCY 0.6/1kV Black Cable")
        cable.Add("description_en", "Veriflex® YSLYCY 0.6/1kV Black Cable")
        cable.Add("description_new", "Veriflex® YSLYCY 0.6/1kV Black Cable")
        cable.Add("description_new_en", "Veriflex® YSLYCY 0.6/1kV Black Cable")
        cable.Add("short_description", "VeriflexCY/M/Cu")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 160)
        cable.Add("max_temperature2", 140)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 70)
        cable.Add("k1_PhaseFault", 115)
        cable.Add("k2_PhaseFault", 103)
        cable.Add("table", "CY")
        cable.Add("table_A", "VeriflexCY_A")
        cable.Add("table_V", "VeriflexCY_B")
        cable.Add("table_DC", "VeriflexCY_B_DC")
        cable.Add("code", "VeriflexCY/M/Cu")
        ' flexible_cable is set only on this entry and the SY entry, so readers of the others get
        ' Nothing for it.
        cable.Add("flexible_cable", True)
        cable.Add("cpc_default", False)
        cable.Add("armour", "Όχι")
        cable.Add("armour_en", "No")
        cable.Add("insulation", "PVC")
        cable.Add("form_code", "O")
        cable.Add("categories", {1, 6})
        cable.Add("methods", {"A1_16", "A1_17", "A1_29", "A1_30", "A1_36", "A1_37",
                                       "K11_14", "K11_15",
                                       "K11_31", "K11_32",
                                       "K11_34", "K11_35",
                                       "K11_37", "K11_38",
                                       "K11_40", "K11_41",
                                        "M13_10", "M13_11"})
        ' These are the same 18 references in the same order as the SY entry, so positions line up
        ' with the methods array above one for one.
        cable.Add("methods_table", {"1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3",
                                        "1/1/1", "1/2/3"})

        cable.Add("methods_table1ph", {"1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1",
                                        "1/1/1", "1/1/1"})

        cable.Add("link", "https://datasheets.example/cables/eland/veriflex-yslycy-jz-600-screened-control-cable.pdf")
        cable.Add("manuf", True)
    End Sub

End Module
End Namespace
