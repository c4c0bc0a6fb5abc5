' Registers two armoured copper XLPE cable types, N2XRY and N2XRH, into a catalogue Hashtable that
' the caller supplies. load_Eland_N2XRY_N2XRH builds one Hashtable per cable. Each holds
' string-keyed properties, method-code arrays and nested lookup Hashtables of armour values per
' conductor size for two to five cores. It then appends the entry under the key cables.Count. The
' two entries carry the same ratings and tables and differ only in their description, table, code
' and link strings. Because entries are keyed by the current count, each call appends two more
' entries instead of replacing any.
Partial Module load_elandcables


    ''' <summary>
    ''' Mutates the cables argument and returns nothing, so cables must not be Nothing. If an
    ''' existing key already equals the next Count value, Add throws ArgumentException. When that
    ''' happens on the second entry, the first stays in the catalogue.
    ''' </summary>
    Friend Sub load_Eland_N2XRY_N2XRH(ByVal cables As Hashtable)

        ' Reused for both entries; after it is reassigned, the earlier entry is reachable only
        ' through cables.
        Dim cable As Hashtable = Nothing

#Region "N2XRY Cu/XLPE/PVC/SWA/PVC"
        cable = New Hashtable
        ' Keying by Count gives consecutive keys 0, 1, 2 when the catalogue is filled only this
        ' way. The entry is stored by reference before it is filled, so the Add calls below still
        ' show up in the catalogue.
        cables.Add(cables.Count, cable)

        ' Every property is set with Hashtable.Add, so setting the same key twice in one entry
        ' throws instead of overwriting.
        cable.Add("Standard", "Eland")
        ' Each description key has an _en counterpart; here all four description strings are
        ' identical.
        cable.Add("description", "N2XRY Cu/XLPE/PVC/SWA/PVC 0.6/1kV")
        cable.Add("description_en", "N2XRY Cu/XLPE/PVC/SWA/PVC 0.6/1kV")
        cable.Add("description_new", "N2XRY Cu/XLPE/PVC/SWA/PVC 0.6/1kV")
        cable.Add("description_new_en", "N2XRY Cu/XLPE/PVC/SWA/PVC 0.6/1kV")
        cable.Add("short_description", "Cu/XLPE/PVC/SWA/PVC")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        cable.Add("table", "N2XRY")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")
        cable.Add("Run70", 2)
        cable.Add("code", "ElandN2XRY")
        cable.Add("cpc_default", False)
        cable.Add("hide_fr_lsf", True)

        ' armour holds the Greek label and armour_en the English one, following the same pairing
        ' as the description keys.
        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")

        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        ' A new Integer array is created for each entry, so the two entries never share the
        ' categories array.
        cable.Add("categories", {1, 4, 5, 6, 8})
        cable.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/eland/n2xry-cable.pdf")
        cable.Add("manuf", True)
        ' The N2XRH entry repeats this exact list in its own String array.
        cable.Add("methods", {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", _
                              "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", _
        "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "U21_1", "U21_2", "V22_1", "V22_2", _
        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})


        'Data for Armour circuit R1/R2e
        cable.Add("armourCoefficientR", 0.159) 'in mOhms/m
        ' Stored as a boxed Integer 0 while armourCoefficientR is a boxed Double, so a reader must
        ' convert the value rather than cast it to one type.
        cable.Add("armourCoefficientX", 0) 'in mOhms/m

        ' Each armour table maps conductor size, as a Double key, to a value. Lookups must use a
        ' Double too, since a boxed Integer 4 neither equals nor hashes like a boxed Double 4.0.
        cable.Add("armourSections2core", New Hashtable)
        cable.Add("armourSections3core", New Hashtable)
        cable.Add("armourSections4core", New Hashtable)
        ' cable(...) returns Object, so .add is a late-bound call on the nested Hashtable and
        ' needs Option Strict Off. The same 17 sizes, from 1.5 to 400, appear in all four tables.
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

        ' Created after the other three tables are filled; the order does not matter, since each
        ' table is reached by its own key.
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
        ' From 95 upward the values are computed, for example Math.Round(0.3 * 627.2) =
        ' Math.Round(188.16) = 188. Math.Round returns Double, so these seven values are boxed
        ' Doubles while the smaller sizes hold Integers.
        cable("armourSections5core").add(95.0, Math.Round(0.3 * 627.2))
        ' 0.32 * 824 = 263.68 rounds to 264, and 0.32 * 920 = 294.4 rounds to 294. None of these
        ' products lands on .5, so the banker's rounding Math.Round uses by default changes no
        ' result.
        cable("armourSections5core").add(120.0, Math.Round(0.32 * 824))
        cable("armourSections5core").add(150.0, Math.Round(0.32 * 920))
        cable("armourSections5core").add(185.0, Math.Round(0.32 * 1020))
        cable("armourSections5core").add(240.0, Math.Round(0.32 * 1156))
        cable("armourSections5core").add(300.0, Math.Round(0.32 * 1276))
        ' 0.32 * 1808 = 578.56, which rounds up to 579, the largest five-core value.
        cable("armourSections5core").add(400.0, Math.Round(0.32 * 1808))
        'CPC with armour
        cable.Add("k_CPC_ARMOUR", 46)
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
#End Region

#Region "N2XRH Cu/XLPE/LSZH/SWA/LSZH"
        ' A fresh Hashtable is needed here; reusing the first would make the Add calls below throw
        ' on duplicate keys.
        cable = New Hashtable
        ' Gets key cables.Count, which is one above the N2XRY entry's key when nothing else was
        ' added in between.
        cables.Add(cables.Count, cable)

        cable.Add("Standard", "Eland")
        cable.Add("description", "N2XRH Cu/XLPE/LSZH/SWA/LSZH 0.6/1kV")
        cable.Add("description_en", "N2XRH Cu/XLPE/LSZH/SWA/LSZH 0.6/1kV")
        cable.Add("description_new", "N2XRH Cu/XLPE/LSZH/SWA/LSZH 0.6/1kV")
        cable.Add("description_new_en", "N2XRH Cu/XLPE/LSZH/SWA/LSZH 0.6/1kV")
        cable.Add("short_description", "Cu/XLPE/LSZH/SWA/LSZH")
        cable.Add("element", "Cu")
        cable.Add("core", "M")
        cable.Add("max_temperature1", 250)
        cable.Add("max_temperature2", 250)
        cable.Add("min_temperature", 20)
        cable.Add("normal_temperature", 90)
        cable.Add("k1_PhaseFault", 143)
        cable.Add("k2_PhaseFault", 143)
        ' Only table, code, the descriptions and link differ from the N2XRY entry; every rating
        ' and armour value below is repeated value for value.
        cable.Add("table", "N2XRH")
        cable.Add("table_A", "4E4A")
        cable.Add("table_V", "4E4B")
        cable.Add("table_DC", "4E4B_DC")
        cable.Add("Run70", 2)
        cable.Add("code", "ElandN2XRH")
        cable.Add("cpc_default", False)
        cable.Add("hide_fr_lsf", True)

        cable.Add("armour", "Χάλυβας")
        cable.Add("armour_en", "Steel")

        cable.Add("insulation", "XLPE")
        cable.Add("form_code", "G")
        cable.Add("categories", {1, 4, 5, 6, 8})
        cable.Add("table_value_cable_code", "XLPE90/M/Cu")
        cable.Add("link", "https://www.cable-datasheets.example/cables/eland/n2xrh-cable.pdf")
        cable.Add("manuf", True)
        cable.Add("methods", {"A1_4", "A1_5", "K11_4", "K11_5", "A1_29", "A1_30", "A1_32", "A1_33", "A1_34", "A1_35", "A1_36", "A1_37", _
                              "K11_31", "K11_32", "K11_34", "K11_35", "K11_37", "K11_38", "K11_40", "K11_41", _
        "M13_1", "M13_2", "S23_1", "S23_2", "T24_1", "T24_2", "U21_1", "U21_2", "V22_1", "V22_2", _
        "L117_1", "L117_2", "L118_1", "L118_2", "L119_1", "L119_2", "L120_1", "L120_2"})


        'Data for Armour circuit R1/R2e
        cable.Add("armourCoefficientR", 0.159) 'in mOhms/m
        cable.Add("armourCoefficientX", 0) 'in mOhms/m

        ' These nested tables are new objects, so changing one entry's armour values never affects
        ' the other.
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
        ' Yields the same computed values as the N2XRY entry, 188, 264, 294, 326, 370, 408 and
        ' 579, again stored as Doubles.
        cable("armourSections5core").add(95.0, Math.Round(0.3 * 627.2))
        cable("armourSections5core").add(120.0, Math.Round(0.32 * 824))
        cable("armourSections5core").add(150.0, Math.Round(0.32 * 920))
        cable("armourSections5core").add(185.0, Math.Round(0.32 * 1020))
        cable("armourSections5core").add(240.0, Math.Round(0.32 * 1156))
        cable("armourSections5core").add(300.0, Math.Round(0.32 * 1276))
        cable("armourSections5core").add(400.0, Math.Round(0.32 * 1808))
        'CPC with armour
        cable.Add("k_CPC_ARMOUR", 46)
        ' As in the first entry, the k and temperature pair for the armour as CPC are the last
        ' keys set, so the entry holds every property only after this Add.
        cable.Add("temp_CPC_ARMOUR", Cable_Working_Temp.ARMOUR_XLPE)
#End Region


    End Sub



End Module
